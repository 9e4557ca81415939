/*
 * Open parses a shortcut file in a fixed order: the header, the optional item ID list, the
 * optional LinkInfo, then the optional strings, each present only when its flag bit is set. Save
 * writes the same layout back from the public fields, which both methods share.
 */
using System;
using System.IO;
using System.Text;

namespace TorviRen
{
    /// <summary>
    /// A shell shortcut (.lnk) file: its target, arguments, description, working directory and
    /// icon, read and written in the shell link binary format.
    /// </summary>
    public class ShellLink
    {
        /// <summary>
        /// Flag bits of the header; the parts they mark appear in the file in this bit order.
        /// </summary>
        private const int HasLinkTargetIDList = 0x01;
        private const int HasLinkInfo = 0x02;
        private const int HasName = 0x04;
        private const int HasRelativePath = 0x08;
        private const int HasWorkingDir = 0x10;
        private const int HasArguments = 0x20;
        private const int HasIconLocation = 0x40;
        private const int IsUnicode = 0x80;
        private static readonly Guid LinkClsid = new Guid("00021401-0000-0000-C000-000000000046");

        /// <summary>
        /// Set by Open and by Save(string); the parameterless Save writes there.
        /// </summary>
        private string _fileName;

        public string Target = "";
        public string Arguments = "";
        public string Description = "";
        public string WorkingDirectory = "";
        public string IconPath = "";

        public void Open(string fileName)
        {
            _fileName = fileName;
            using (BinaryReader reader = new BinaryReader(File.OpenRead(fileName)))
            {
                if (reader.ReadInt32() != 0x4C || new Guid(reader.ReadBytes(16)) != LinkClsid)
                {
                    throw new InvalidDataException(fileName + " is not a shortcut file");
                }
                int flags = reader.ReadInt32();
                // 0x4C is the header's 76-byte length; 24 bytes are read by now (size, class id,
                // flags), so 52 more skip the attributes, times, size, icon index, show command
                // and hot key.
                reader.ReadBytes(76 - 24);
                if ((flags & HasLinkTargetIDList) != 0)
                {
                    // The ID list is skipped by its 16-bit length; the target comes only from
                    // LinkInfo or the relative path.
                    reader.ReadBytes(reader.ReadUInt16());
                }
                if ((flags & HasLinkInfo) != 0)
                {
                    // LinkInfo is read by offsets from its start: the total size at 0 and the
                    // local base path offset at 16. After the zero-ended path, the stream jumps to
                    // start + size so the strings that follow line up.
                    long start = reader.BaseStream.Position;
                    int size = reader.ReadInt32();
                    reader.BaseStream.Position = start + 16;
                    int basePathOffset = reader.ReadInt32();
                    reader.BaseStream.Position = start + basePathOffset;
                    StringBuilder path = new StringBuilder();
                    for (byte b = reader.ReadByte(); b != 0; b = reader.ReadByte())
                    {
                        path.Append((char)b);
                    }
                    Target = path.ToString();
                    reader.BaseStream.Position = start + size;
                }
                // Strings are read in flag order and an absent one takes no bytes, so the relative
                // path must be read even when LinkInfo already gave the target.
                bool unicode = (flags & IsUnicode) != 0;
                Description = ReadString(reader, flags, HasName, unicode);
                string relative = ReadString(reader, flags, HasRelativePath, unicode);
                WorkingDirectory = ReadString(reader, flags, HasWorkingDir, unicode);
                Arguments = ReadString(reader, flags, HasArguments, unicode);
                IconPath = ReadString(reader, flags, HasIconLocation, unicode);
                if (Target == "")
                {
                    Target = relative;
                }
            }
        }

        public void Save()
        {
            Save(_fileName);
        }

        public void Save(string fileName)
        {
            _fileName = fileName;
            // Save never writes an ID list or a relative path; a string's flag is set only when
            // its text is non-empty, matching WriteString, which then writes nothing.
            int flags = HasLinkInfo | IsUnicode;
            flags |= Description != "" ? HasName : 0;
            flags |= WorkingDirectory != "" ? HasWorkingDir : 0;
            flags |= Arguments != "" ? HasArguments : 0;
            flags |= IconPath != "" ? HasIconLocation : 0;
            using (BinaryWriter writer = new BinaryWriter(File.Create(fileName)))
            {
                // These writes add up to the 76-byte header: 4 + 16 + 4 + 4 + 24 + 4 + 4 + 4 + 12.
                writer.Write(0x4C);
                writer.Write(LinkClsid.ToByteArray());
                writer.Write(flags);
                writer.Write(0x20);                 // FILE_ATTRIBUTE_ARCHIVE
                writer.Write(new byte[24]);         // creation, access and write times
                writer.Write(0);                    // file size
                writer.Write(0);                    // icon index
                writer.Write(1);                    // SW_SHOWNORMAL
                writer.Write(new byte[12]);         // hot key and reserved

                // LinkInfo: a VolumeID with an empty label, then the local base path.
                byte[] basePath = Encoding.Default.GetBytes(Target + "\0");
                // The volume entry is four ints and one zero label byte, 17 bytes, so the path
                // starts at the 28-byte (0x1C) LinkInfo header plus 17 = 45. For Target "C:\a.exe"
                // the 9 path bytes give a block of 45 + 9 + 1 = 55, with the suffix at 54.
                int volumeIdSize = 0x11;
                int basePathOffset = 0x1C + volumeIdSize;
                writer.Write(basePathOffset + basePath.Length + 1);
                writer.Write(0x1C);
                writer.Write(1);                    // VolumeIDAndLocalBasePath
                writer.Write(0x1C);
                writer.Write(basePathOffset);
                writer.Write(0);
                writer.Write(basePathOffset + basePath.Length);
                writer.Write(volumeIdSize);
                writer.Write(3);                    // DRIVE_FIXED
                writer.Write(0);
                writer.Write(0x10);
                writer.Write((byte)0);
                writer.Write(basePath);
                writer.Write((byte)0);              // empty common path suffix

                WriteString(writer, Description);
                WriteString(writer, WorkingDirectory);
                WriteString(writer, Arguments);
                WriteString(writer, IconPath);
                writer.Write(0);                    // terminal block
            }
        }

        private static string ReadString(BinaryReader reader, int flags, int flag, bool unicode)
        {
            if ((flags & flag) == 0)
            {
                return "";
            }
            // The count is in characters; UTF-16 text takes two bytes each, as WriteString writes
            // it.
            int count = reader.ReadUInt16();
            return unicode ? Encoding.Unicode.GetString(reader.ReadBytes(count * 2))
                           : Encoding.Default.GetString(reader.ReadBytes(count));
        }

        private static void WriteString(BinaryWriter writer, string value)
        {
            if (value != "")
            {
                writer.Write((ushort)value.Length);
                writer.Write(Encoding.Unicode.GetBytes(value));
            }
        }
    }
}
