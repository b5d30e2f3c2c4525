// FTP client stand-in (stubs/DartFtp): replaces the commercial Dart.PowerTCP.Ftp component, which is not to be had.
// It holds only the types and members that Milaria.Common.FTPTransfer (FTPSimpleTransfer, SFTPTransfer, SFTPProperty) uses, written from
// those callers, and does the FTP work through FluentFTP: one control connection opened on the first command with the
// settings made before it, MKD/CWD/REST sent as given, listings, uploads and downloads with progress events.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using FluentFTP;
using FluentFTP.Exceptions;

namespace Dart.PowerTCP.Ftp
{
    public enum FtpCommand { CWD, MKD, Rest }

    /// <summary>Transfer type: Image sends the bytes as they are, Ascii as text lines.</summary>
    public enum FileType { Image = 0, Ascii = 1 }

    /// <summary>No proxy: the connection goes straight to Server.</summary>
    public enum FtpProxyType { None = 0 }

    /// <summary>0 is reported while a file's bytes are moving; the others are a transfer's outcome.</summary>
    public enum FtpFileStatus { TransferInProgress = 0, TransferCompleted = 1, TransferCanceled = 2, TransferAborted = 3 }

    public enum EntryType { File, Directory, Link }

    /// <summary>Full: entries carry type, size and time; Hidden: names only.</summary>
    public enum ListingFormat { Full, Hidden }

    public delegate void FtpProgressEventHandler(object sender, FtpProgressEventArgs e);

    /// <summary>Thrown when the server answers a command with a 4xx/5xx reply; the message holds the reply.</summary>
    public class ProtocolException : Exception
    {
        public ProtocolException(string command, string reply) : base(command + " failed: " + reply) { }
    }

    public class Connection
    {
        /// <summary>Encoding of names on the control connection and in listings (e.g. "ks_c_5601-1987").</summary>
        public string Charset { get; set; }
        /// <summary>True lets the window messages run while a transfer blocks the calling thread.</summary>
        public bool DoEvents { get; set; }
    }

    public class Proxy
    {
        public string Server { get; set; }
        public int ServerPort { get; set; }
        public string Username { get; set; }
        public string Password { get; set; }
        public FtpProxyType Type { get; set; }
    }

    public class FtpFile
    {
        internal FtpFile(string remoteFileName, long length) { RemoteFileName = remoteFileName; Length = length; }
        public string RemoteFileName { get; }
        public long Length { get; internal set; }
        public FtpFileStatus Status { get; internal set; }
    }

    public class FtpProgressEventArgs : EventArgs
    {
        internal FtpProgressEventArgs(FtpFileStatus status, long position, long length)
        {
            Status = status; Position = position; Length = length; CurrentFile = 1; TotalFiles = 1;
        }
        public FtpFileStatus Status { get; }
        public long Position { get; }
        public long Length { get; }
        public int CurrentFile { get; }
        public int TotalFiles { get; }
    }

    public class ListEntry
    {
        public string Name { get; internal set; }
        public long Size { get; internal set; }
        public DateTime TimeStamp { get; internal set; }
        public EntryType Type { get; internal set; }
    }

    public class Listing : IEnumerable<ListEntry>
    {
        private readonly List<ListEntry> entries;
        internal Listing(ListingFormat format, List<ListEntry> entries) { Format = format; this.entries = entries; }
        public ListingFormat Format { get; }
        public IEnumerator<ListEntry> GetEnumerator() { return entries.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return entries.GetEnumerator(); }
    }

    public class Ftp : Component
    {
        private Session client;
        private volatile bool abort;

        private Ftp() { Connection = new Connection(); Proxy = new Proxy(); ServerPort = 21; Timeout = 30000; }
        public Ftp(IContainer container) : this() { container.Add(this); }

        public event FtpProgressEventHandler Progress;

        public string Server { get; set; }
        public int ServerPort { get; set; }
        public string Username { get; set; }
        public string Password { get; set; }
        /// <summary>False: active mode, the server connects back to this machine for each transfer.</summary>
        public bool Passive { get; set; }
        /// <summary>Milliseconds to wait for a connection or an answer.</summary>
        public int Timeout { get; set; }
        /// <summary>Local port for active-mode data connections; empty lets the system pick one.</summary>
        public string ClientDataPort { get; set; }
        public Connection Connection { get; }
        public Proxy Proxy { get; }
        public Ftp Editor { get; set; }
        public FileType FileType { get; set; }
        /// <summary>True resumes a transfer from the size the target already has.</summary>
        public bool Restart { get; set; }

        public bool Connected { get { return client != null && client.IsConnected; } }

        /// <summary>FluentFTP's client with its TYPE command open to this class.</summary>
        private sealed class Session : FtpClient
        {
            public Session(string host, string user, string pass, int port) : base(host, user, pass, port) { }
            public void UseType(FtpDataType type) { SetDataType(type); }
        }

        private FtpDataType DataType { get { return FileType == FileType.Ascii ? FtpDataType.ASCII : FtpDataType.Binary; } }

        private FtpClient Client()
        {
            if (!Connected)
            {
                Close();
                client = new Session(Server, Username, Password, ServerPort);
                if (!string.IsNullOrEmpty(Connection.Charset)) client.Encoding = Encoding.GetEncoding(Connection.Charset);
                client.Config.DataConnectionType = Passive ? FtpDataConnectionType.AutoPassive : FtpDataConnectionType.AutoActive;
                if (!string.IsNullOrEmpty(ClientDataPort)) client.Config.ActivePorts = new[] { int.Parse(ClientDataPort) };
                // Timeout bounds the wait for the server's replies; opening a connection keeps FluentFTP's own limit.
                client.Config.ReadTimeout = Timeout;
                client.Config.DataConnectionReadTimeout = Timeout;
                try { client.Connect(); }
                catch (FtpCommandException e) { Close(); throw new ProtocolException("Login", e.Message); }
            }
            // The session keeps the transfer type of FileType, for listings and REST too.
            client.Config.ListingDataType = DataType;
            client.UseType(DataType);
            return client;
        }

        public void Invoke(FtpCommand command, string argument)
        {
            string verb = command.ToString().ToUpperInvariant();
            if (command == FtpCommand.CWD)
            {
                try { Client().SetWorkingDirectory(argument); }
                catch (FtpCommandException e) { throw new ProtocolException(verb, e.Message); }
                return;
            }
            FtpReply reply = Client().Execute(verb + " " + argument);
            if (!reply.Success) throw new ProtocolException(verb, reply.Code + " " + reply.Message);
        }

        /// <summary>Lists a folder; a last part with * or ? (e.g. "/up/*") keeps the names that fit it.</summary>
        public Listing List(string path, bool full)
        {
            path = (path ?? "").Replace('\\', '/');
            Regex mask = null;
            int slash = path.LastIndexOf('/');
            string last = path.Substring(slash + 1);
            if (last.IndexOfAny(new[] { '*', '?' }) >= 0)
            {
                mask = new Regex("^" + Regex.Escape(last).Replace(@"\*", ".*").Replace(@"\?", ".") + "$");
                path = slash < 0 ? "" : path.Substring(0, slash + 1);
            }
            List<ListEntry> entries;
            if (full)
                entries = Client().GetListing(path, FtpListOption.ForceList).Select(i => new ListEntry
                {
                    Name = i.Name, Size = i.Size, TimeStamp = i.Modified,
                    Type = i.Type == FtpObjectType.Directory ? EntryType.Directory : i.Type == FtpObjectType.Link ? EntryType.Link : EntryType.File
                }).ToList();
            else
                entries = Client().GetNameListing(path).Select(n => new ListEntry { Name = n.Substring(n.LastIndexOf('/') + 1) }).ToList();
            if (mask != null) entries = entries.Where(e => mask.IsMatch(e.Name)).ToList();
            return new Listing(full ? ListingFormat.Full : ListingFormat.Hidden, entries);
        }

        public FtpFile Put(string localFile, string remoteFile)
        {
            FtpClient ftp = Client();
            using (FileStream local = File.OpenRead(localFile))
            {
                long offset = Restart ? Math.Max(0, ftp.GetFileSize(remoteFile, 0)) : 0;
                local.Seek(offset, SeekOrigin.Begin);
                using (Stream remote = Restart ? ftp.OpenAppend(remoteFile, DataType, false) : ftp.OpenWrite(remoteFile, DataType, false))
                    return Transfer(local, remote, new FtpFile(remoteFile, local.Length), offset, "STOR");
            }
        }

        public FtpFile Get(string remoteFile, string localFile)
        {
            FtpClient ftp = Client();
            long length = ftp.GetFileSize(remoteFile, 0);
            long offset = Restart && File.Exists(localFile) ? new FileInfo(localFile).Length : 0;
            using (FileStream local = new FileStream(localFile, offset > 0 ? FileMode.Append : FileMode.Create, FileAccess.Write))
            using (Stream remote = ftp.OpenRead(remoteFile, DataType, offset, false))
                return Transfer(remote, local, new FtpFile(remoteFile, length), offset, "RETR");
        }

        /// <summary>Deletes one server file (for SFTPDelete, the delete form FTPSimpleTransfer.Delete opens).</summary>
        public void Delete(string remoteFile)
        {
            try { Client().DeleteFile(remoteFile); }
            catch (FtpCommandException e) { throw new ProtocolException("DELE", e.Message); }
        }

        /// <summary>Stops the running Put or Get after its current block; its FtpFile reports TransferAborted.</summary>
        public void AbortTransfer() { abort = true; }

        public void Close()
        {
            if (client == null) return;
            try { if (client.IsConnected) client.Disconnect(); }
            finally { client.Dispose(); client = null; }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }

        private FtpFile Transfer(Stream from, Stream to, FtpFile file, long position, string verb)
        {
            abort = false;
            byte[] buffer = new byte[65536];
            int n;
            while (!abort && (n = from.Read(buffer, 0, buffer.Length)) > 0)
            {
                to.Write(buffer, 0, n);
                position += n;
                OnProgress(FtpFileStatus.TransferInProgress, position, file.Length);
            }
            file.Status = abort ? FtpFileStatus.TransferAborted : FtpFileStatus.TransferCompleted;
            if (abort) { Close(); }
            else
            {
                to.Flush();
                (verb == "STOR" ? to : from).Dispose();
                FtpReply reply = client.GetReply();
                if (!reply.Success) throw new ProtocolException(verb, reply.Code + " " + reply.Message);
            }
            OnProgress(file.Status, position, file.Length);
            return file;
        }

        private void OnProgress(FtpFileStatus status, long position, long length)
        {
            Progress?.Invoke(this, new FtpProgressEventArgs(status, position, length));
            if (Connection.DoEvents) System.Windows.Forms.Application.DoEvents();
        }
    }
}
