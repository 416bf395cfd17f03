using System;
using System.Reflection;
using Xunit;

namespace WindowTools.Tests.FlashTools
{
    public class FlashToolsTests
    {
        private static object Call(object target, string name, params object[] args)
        {
            return target.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(target, args);
        }

        [Fact]
        public void HexTextParsesBackToTheBytesItWasMadeFrom()
        {
            using (var form = new global::FlashTools.FlashTools())
            {
                var edid = (byte[])typeof(global::FlashTools.FlashTools).GetField("receive_buff", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form);
                for (int i = 0; i < edid.Length; i++)
                {
                    edid[i] = (byte)(i * 7 + 3);
                }

                string[] lines = ((string)Call(form, "Convert_b_Hex")).Split(new[] { Environment.NewLine }, StringSplitOptions.None);

                Assert.Equal("256 BYTES OF EDID CODE:", lines[0]);
                for (int row = 0; row < 26; row++)
                {
                    int len = row == 25 ? 6 : 10;
                    var bytes = (byte[])Call(form, "Convert_Hex_Bytes", lines[3 + row], len);
                    Assert.Equal(new ArraySegment<byte>(edid, row * 10, len), new ArraySegment<byte>(bytes, 0, len));
                }
            }
        }
    }
}
