/*
 * Turns text into a reversible binary form and back: each line is stored as a two-byte length
 * followed by its Shift_JIS bytes with every bit inverted. Decode walks those records to rebuild
 * the lines, and both directions share the one encoding field and the self-undoing inversion
 * helper.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;


namespace Framework.Log
{
    internal class FC
    {
        /// <summary>文字列をバイト配列に変換する</summary>
        /// <param name="srcString">変換対象文字列</param>
        /// <returns>変換したバイト配列</returns>
        internal byte[] Encode(string srcString)
        {
            var editBytes = new List<byte>();

            // CRLF is folded to LF so both line endings split alike; an empty input still yields
            // one empty line, stored as the length bytes 00 00.
            var splitStrArr = srcString.Replace("\r\n", "\n").Split('\n');
            for (var i = 0; i < splitStrArr.Length; i++)
            {
                var splitByte = encoding.GetBytes(splitStrArr[i]);
                // On a little-endian machine, "AB" gives Shift_JIS bytes 41 42, written as 02 00
                // and then inverted as BE BD.
                editBytes.AddRange(BitConverter.GetBytes((short)splitByte.Length));
                editBytes.AddRange(getOnesComplement(splitByte));
            }

            return editBytes.ToArray();
        }

        /// <summary>ビット配列を文字列に変換する</summary>
        /// <param name="srcBytes">変換対象ビット配列</param>
        /// <returns>変換した文字列</returns>
        internal string Decode(byte[] srcBytes)
        {
            var sb = new List<string>();

            using (var ms = new MemoryStream(srcBytes))
            {
                using (var br = new BinaryReader(ms))
                {
                    while (ms.Position < ms.Length)
                    {
                        // Records are read until the stream is used up, each one's length telling
                        // how many inverted bytes follow.
                        var length = br.ReadUInt16();
                        var encodeByte = getOnesComplement(br.ReadBytes(length));
                        sb.Add(encoding.GetString(encodeByte));
                    }
                }
            }

            // Lines come back joined by the platform newline, which need not be the LF or CRLF
            // they had before Encode.
            return string.Join(Environment.NewLine, sb);
        }

        /// <summary>１の補数に変換する</summary>
        /// <param name="srcBytes">変換対象のバイト配列</param>
        /// <returns>変換後のバイト配列</returns>
        private byte[] getOnesComplement(byte[] srcBytes)
        {
            var bytes = new byte[srcBytes.Length];
            for (var i = 0; i < srcBytes.Length; i++)
            {
                bytes[i] = (byte)~srcBytes[i];
            }

            return bytes;
        }

        private Encoding encoding = Encoding.GetEncoding("Shift_JIS");
    }
}
