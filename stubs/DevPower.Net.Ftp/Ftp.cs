// Stand-in for DevPower's FTP component (DevPower.Net.Ftp): the members ZalleVo calls, handing on to FluentFTP.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using FluentFTP;

namespace DevPower.Net
{
    public class Ftp : Component
    {
        public enum TransferType { ASCII = 1, Binary = 2 }
        public enum ListItemType { File, Folder }

        public class ListItem
        {
            public string Name { get; set; }
            public ListItemType ItemType { get; set; }
            public string OwnerFolder { get; set; }
        }

        public class TransferEventArgs : EventArgs { }

        public class TransferProgressEventArgs : TransferEventArgs
        {
            public TransferProgressEventArgs(long total, long transferred) { TotalBytes = total; TransferredBytes = transferred; }
            public long TotalBytes { get; }
            public long TransferredBytes { get; }
            public bool Cancel { get; set; }
        }

        public event EventHandler<TransferProgressEventArgs> TransferProgress;
        public event EventHandler<TransferEventArgs> TransferCancelling;

        FtpClient client;

        public Ftp() { }
        public Ftp(IContainer container) { container?.Add(this); }

        public string Server { get; set; } = "";
        public string Username { get; set; } = "";
        public string Password { get; set; } = "";
        public int Port { get; set; } = 21;
        public bool Passive { get; set; }
        public TransferType TransferMode { get; set; } = TransferType.Binary;
        public int ConnectTimeOutMS { get; set; } = 15000;
        // Transfers run on the caller's thread either way: the callers close the form as soon as PutFile returns.
        public bool BackgroundTransfer { get; set; }
        // Creates the remote folders of a PutFile target that are missing.
        public bool AlwaysIncludeFolders { get; set; }

        FtpClient Client => client != null && client.IsConnected ? client : throw new InvalidOperationException("Not connected.");

        public void Connect()
        {
            client?.Dispose();
            client = new FtpClient(Server, Username, Password, Port);
            client.Config.ConnectTimeout = ConnectTimeOutMS;
            client.Config.DataConnectionType = Passive ? FtpDataConnectionType.PASV : FtpDataConnectionType.PORT;
            client.Config.SanitizeTraversal = false; // the folder browser goes up with CD = "../"
            client.Connect();
        }

        public void Disconnect() => client?.Disconnect();

        public string CD
        {
            get => Client.GetWorkingDirectory();
            set => Client.SetWorkingDirectory(value);
        }

        public ListItem[] List
        {
            get
            {
                string owner = CD;
                return Client.GetListing().Select(i => new ListItem
                {
                    Name = i.Name,
                    ItemType = i.Type == FtpObjectType.Directory ? ListItemType.Folder : ListItemType.File,
                    OwnerFolder = owner
                }).ToArray();
            }
        }

        // Folders first, then by name.
        public ListItem[] SortList(IEnumerable<ListItem> list) =>
            list.OrderBy(i => i.ItemType == ListItemType.Folder ? 0 : 1).ThenBy(i => i.Name, StringComparer.OrdinalIgnoreCase).ToArray();

        // A remote path that ends in "/" (or is empty) names the folder: the file keeps its local name.
        public void PutFile(string localFile, string remoteFile)
        {
            if (string.IsNullOrEmpty(remoteFile) || remoteFile.EndsWith("/"))
                remoteFile += localFile.Substring(localFile.LastIndexOfAny(new[] { '/', '\\' }) + 1);
            string folder = remoteFile.Substring(0, remoteFile.LastIndexOf('/') + 1);
            if (AlwaysIncludeFolders && folder.Length > 1 && !Client.DirectoryExists(folder))
                Client.CreateDirectory(folder);
            var type = TransferMode == TransferType.ASCII ? FtpDataType.ASCII : FtpDataType.Binary;
            using (var source = File.OpenRead(localFile))
            using (var target = Client.OpenWrite(remoteFile, type))
            {
                var buffer = new byte[8192];
                long done = 0;
                int n;
                while ((n = source.Read(buffer, 0, buffer.Length)) > 0)
                {
                    target.Write(buffer, 0, n);
                    done += n;
                    var e = new TransferProgressEventArgs(source.Length, done);
                    TransferProgress?.Invoke(this, e);
                    if (e.Cancel)
                    {
                        TransferCancelling?.Invoke(this, new TransferEventArgs());
                        return;
                    }
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) client?.Dispose();
            base.Dispose(disposing);
        }
    }
}
