/*
 * Checks SerializeUtil's compressed paths. A DataSet survives SOAP serialization with compression
 * and comes back intact, and raw bytes shrink under CompressBytes and are restored unchanged by
 * DecompressBytes.
 */
using System.Data;
using Milaria.Library.SerializeLibrary;
using Xunit;

// WinForms under Mono takes one UI thread at a time: the test classes run one after another.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Milaria.Tests
{
    public class SerializeTests
    {
        [Fact]
        public void DataSetSurvivesCompressedRoundTrip()
        {
            var ds = new DataSet("D");
            var t = ds.Tables.Add("RESULT");
            t.Columns.Add("CD", typeof(string));
            t.Columns.Add("AMT", typeof(decimal));
            // Row 199 holds 코드199 and 199 × 1.5 = 298.5, the values checked after the round trip.
            for (int i = 0; i < 200; i++) t.Rows.Add("코드" + i, i * 1.5m);

            byte[] bytes = SerializeUtil.SoapSerializeWithCompress(ds);
            var back = SerializeUtil.DeserializeWithCompress<DataSet>(bytes);

            Assert.Equal(200, back.Tables["RESULT"].Rows.Count);
            Assert.Equal("코드199", back.Tables["RESULT"].Rows[199]["CD"]);
            Assert.Equal(298.5m, back.Tables["RESULT"].Rows[199]["AMT"]);
        }

        [Fact]
        public void CompressBytesShrinksAndRestores()
        {
            byte[] src = System.Text.Encoding.UTF8.GetBytes(new string('가', 5000));
            byte[] packed = SerializeUtil.CompressBytes(src);
            // Each 가 is 3 bytes in UTF-8, so src is 15000 bytes and the packed form must be under
            // 1500 bytes.
            Assert.True(packed.Length < src.Length / 10);
            Assert.Equal(src, SerializeUtil.DecompressBytes(packed));
        }
    }
}
