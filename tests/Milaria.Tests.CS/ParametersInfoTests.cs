/*
 * Checks that ParametersInfo.Add parses comma text into typed parameters that can be read by name
 * or by position.
 */
using System.Data;
using Milaria.Common;
using Xunit;

namespace Milaria.Tests
{
    public class ParametersInfoTests
    {
        [Fact]
        public void CommaTextAddsTypedParameter()
        {
            var info = new ParametersInfo();
            // The fields run name, direction, precision, scale, size and type, so this parameter
            // gets size 15, type VarChar, and precision and scale 0.
            info.Add("@ID_USER,Input,0,0,15,VarChar");
            info.Add("@AMT,InputOutput,18,2,9,Decimal");

            Assert.Equal(2, info.Count);
            Assert.Equal(SqlDbType.VarChar, info["@ID_USER"].SqlDbType);
            Assert.Equal(15, info["@ID_USER"].Size);
            Assert.Equal(ParameterDirection.InputOutput, info[1].Direction);
            Assert.Equal((byte)18, info[1].Precision);
            Assert.Equal((byte)2, info[1].Scale);
        }
    }
}
