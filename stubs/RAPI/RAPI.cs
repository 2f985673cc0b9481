// Stand-in for OpenNETCF.Desktop.Communication (RAPI: the desktop side of ActiveSync / the Windows Mobile
// device center), which no registry serves and which needs Windows. It holds only the members the CE
// driver calls. The terminal's file system is a folder named by the environment variable RAPI_DEVICE_ROOT:
// a device path such as "My Documents\pdaControl\bookings.csv" is that file under the folder. Without the
// variable, or when the folder is missing, no device is present.
using System;
using System.Collections.Generic;
using System.IO;

namespace OpenNETCF.Desktop.Communication
{
    public class FileInformation
    {
        public string FileName;
        public FileAttributes FileAttributes;
    }

    public class FileList : List<FileInformation>
    {
    }

    public class RAPI
    {
        bool connected;

        static string Root => Environment.GetEnvironmentVariable("RAPI_DEVICE_ROOT");

        public bool DevicePresent => !string.IsNullOrEmpty(Root) && Directory.Exists(Root);

        public bool Connected => connected && DevicePresent;

        public void Connect(bool waitForInit, int timeoutSeconds)
        {
            if (!DevicePresent) throw new InvalidOperationException("No device is connected.");
            connected = true;
        }

        public void Disconnect()
        {
            connected = false;
        }

        // The device path with backslashes, relative to the device's root.
        static string Local(string devicePath)
        {
            string p = devicePath.Replace('\\', Path.DirectorySeparatorChar).TrimStart(Path.DirectorySeparatorChar);
            return Path.Combine(Root, p);
        }

        void CheckConnected()
        {
            if (!Connected) throw new InvalidOperationException("Not connected to a device.");
        }

        // Entries matching the file pattern in the path's folder, folders included; null when the folder is missing.
        public FileList EnumFiles(string fileName)
        {
            CheckConnected();
            string local = Local(fileName);
            string dir = Path.GetDirectoryName(local), pattern = Path.GetFileName(local);
            if (!Directory.Exists(dir)) return null;
            var list = new FileList();
            foreach (string e in Directory.GetFileSystemEntries(dir, pattern == "*.*" ? "*" : pattern))
                list.Add(new FileInformation { FileName = Path.GetFileName(e), FileAttributes = File.GetAttributes(e) });
            return list;
        }

        public void DeleteDeviceFile(string fileName)
        {
            CheckConnected();
            string local = Local(fileName);
            if (!File.Exists(local)) throw new FileNotFoundException("Device file not found.", fileName);
            File.Delete(local);
        }

        public void CopyFileFromDevice(string localFile, string remoteFile, bool overwrite)
        {
            CheckConnected();
            File.Copy(Local(remoteFile), localFile, overwrite);
        }

        public void CopyFileToDevice(string localFile, string remoteFile, bool overwrite)
        {
            CheckConnected();
            File.Copy(localFile, Local(remoteFile), overwrite);
        }

        public void CreateDeviceDirectory(string path)
        {
            CheckConnected();
            string local = Local(path);
            if (Directory.Exists(local)) throw new IOException("The device directory already exists.");
            Directory.CreateDirectory(local);
        }
    }
}
