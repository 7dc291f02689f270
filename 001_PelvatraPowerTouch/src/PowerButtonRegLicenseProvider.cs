using System;
using System.ComponentModel;

namespace Pelvatra.PowerTouch
{
	/// <summary>
	/// Grants a PowerButton licence only where the LicenseContext in force holds a saved run-time key
	/// for the type, and refuses otherwise.
	/// </summary>
	public class PowerButtonRegLicenseProvider : LicenseProvider
	{
		public override License GetLicense(LicenseContext context, Type type, object instance, bool allowExceptions)
		{
			string key = context == null ? null : context.GetSavedLicenseKey(type, null);
			if (!String.IsNullOrEmpty(key))
			{
				return new PowerButtonLicense(key);
			}
			if (allowExceptions)
			{
				throw new LicenseException(type, instance, "No valid licence for " + type.FullName + " was found.");
			}
			return null;
		}

		private class PowerButtonLicense : License
		{
			private string m_strKey;
			public PowerButtonLicense(string key) { m_strKey = key; }
			public override string LicenseKey { get { return m_strKey; } }
			public override void Dispose() { m_strKey = null; }
		}
	}
}
