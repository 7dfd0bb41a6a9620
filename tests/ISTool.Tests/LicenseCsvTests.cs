using System.IO;
using System.Linq;
using System.Text;
using ISTool.GUI.Controller;
using Xunit;

namespace ISTool.Tests
{
    public class LicenseCsvTests
    {
        private static string csv(int cols, params (int col, string[] vals)[] cells)
        {
            var rows = Enumerable.Range(0, cells[0].vals.Length).Select(r =>
            {
                var a = Enumerable.Repeat("", cols).ToArray();
                foreach (var c in cells) a[c.col] = c.vals[r];
                return string.Join(",", a);
            });
            var path = Path.GetTempFileName();
            File.WriteAllText(path, string.Join("\r\n", rows) + "\r\n", Encoding.GetEncoding("Shift_JIS"));
            return path;
        }

        [Fact]
        public void BothLayouts_ReadByHeader_DuplicatesAndBadRows()
        {
            // Japan: names become IDs, a sub serial replaces the parent's, the first duplicate stays, unknown names drop
            var ja = new LicenseCSVFileReader_JA();
            Assert.True(ja.ReadCSVFile(csv(23,
                (15, new[] { "集中コントローラシリアル番号", "1", "1", "1", "1" }),
                (17, new[] { "拡張コントローラシリアル番号", "", "", "7", "" }),
                (19, new[] { "ライセンス名称", "電力按分課金支援ライセンス", "電力按分課金支援ライセンス", "省エネ制御ライセンス", "未知" }),
                (22, new[] { "ライセンス番号", "A", "B", "C", "D" }))));
            Assert.Equal(new[] { "1/3/A", "7/6/C" }, ja.CSVFileDatas.Select(d => d.SerialNo + "/" + d.LicenseID + "/" + d.LicenseNo));

            // other: IDs as written, the last duplicate wins, empty serials drop
            var other = new LicenseCSVFileReader_Other();
            Assert.True(other.ReadCSVFile(csv(28,
                (23, new[] { "G50_SERIAL_NO", "1", "1", "" }),
                (24, new[] { "G50_SW_ID", "3", "3", "6" }),
                (27, new[] { "G50_PIN_KEY", "A", "B", "C" }))));
            Assert.Equal(new[] { "1/3/B" }, other.CSVFileDatas.Select(d => d.SerialNo + "/" + d.LicenseID + "/" + d.LicenseNo));

            // a file of the other layout (or too short) is refused and leaves nothing
            Assert.False(ja.ReadCSVFile(csv(28, (23, new[] { "G50_SERIAL_NO", "1" }))));
            Assert.Empty(ja.CSVFileDatas);
        }
    }
}
