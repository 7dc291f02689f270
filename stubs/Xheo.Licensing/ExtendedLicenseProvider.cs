// Stands in for Xheo.Licensing's ExtendedLicenseProvider: grants a licence only for a key saved in the LicenseContext in force.
using System;
using System.ComponentModel;

namespace Xheo.Licensing
{
	public class ExtendedLicenseProvider : LicenseProvider
	{
		public override License GetLicense(LicenseContext context, Type type, object instance, bool allowExceptions)
		{
			string key = context.GetSavedLicenseKey(type, null);
			if (key != null)
				return new ExtendedLicense(key);
			if (allowExceptions)
				throw new LicenseException(type, instance, "No saved licence key for " + type.FullName + ".");
			return null;
		}

		class ExtendedLicense : License
		{
			readonly string key;
			public ExtendedLicense(string key) { this.key = key; }
			public override string LicenseKey => key;
			public override void Dispose() { }
		}
	}
}
