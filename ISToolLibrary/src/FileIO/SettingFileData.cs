/*
 * Holds settings-file content in memory: SettingFileData keeps a floor image folder path and a
 * growable list of CcSettingFileData entries, each pairing a file name with its text, fixed once
 * constructed.
 */
using CcModel;
using ISToolLibrary.Image;
using System.Collections.Generic;

using ISToolLibrary.Properties;

namespace ISToolLibrary.FileIO
{
    public class SettingFileData
    {
        public List<CcSettingFileData> XmlDatas { get; private set; }
        public string FloorImageDirPath { get; set; }

        public SettingFileData()
        {
            XmlDatas = new List<CcSettingFileData>();
        }
    }

    public class CcSettingFileData
    {
        public string Name { get; private set; }

        public string Data { get; private set; }

        public CcSettingFileData(string filename, string fileData)
        {
            Name = filename;
            Data = fileData;
        }
    }

}
