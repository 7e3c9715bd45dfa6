using System.Threading;
using Global;
using Xunit;

namespace Driver.Tests
{
    /// <summary>
    /// Being in the "switch" collection gives this class the shared SwitchFixture, and xUnit runs
    /// the collection's tests one at a time, so the static clsTestRes fields are never raced
    /// between these two classes.
    /// </summary>
    [Collection("switch")]
    public class SendCommRS232Tests
    {
        /// <summary>
        /// Opens, sends the command ended by Chr(3) and CR, reads one reply and closes. The reply
        /// is taken from clsTestRes.g_strResult, where ReadSwitch leaves it, still with its
        /// "&lt;00&gt;" status but without line ends.
        /// </summary>
        static string Exchange(string command)
        {
            var rs232 = new clsSendCommRS232();
            Assert.True(rs232.OpenConn());
            rs232.SendComm(command + "\u0003\r");
            rs232.ReadSwitch();
            rs232.CloseConn();
            return clsTestRes.g_strResult;
        }

        [Fact]
        public void OneExchangeReadsTheReplyWithoutLineEnds()
        {
            clsTestRes.g_strCOM = "COM1";
            Assert.Equal("<00>Switch is Ready.", Exchange("$01|008|00|00"));
            // ParseResult(1) drops the "<00>" status in place, so "<00>Switch is Ready." becomes
            // "Switch is Ready.".
            Assert.True(new clsSendCommRS232().ParseResult(1));
            Assert.Equal("Switch is Ready.", clsTestRes.g_strResult);
        }

        [Fact]
        public void OpenFailsForAPortThatIsNotThere()
        {
            // The ports folder has no entry ending in "(COM9)".
            clsTestRes.g_strCOM = "COM9";
            var rs232 = new clsSendCommRS232();
            Assert.False(rs232.OpenConn());
            Assert.False(rs232.IsConnOpen());
        }

        [Fact]
        public void ParseResultRefusesAnyStatusButZeroZeroAndTreatsBlankByTheFlag()
        {
            var rs232 = new clsSendCommRS232();
            clsTestRes.g_strResult = "<80>No card";
            Assert.False(rs232.ParseResult(1));
            clsTestRes.g_strResult = "<01>";
            Assert.False(rs232.ParseResult(0));
            // Every "<00>" is removed wherever it sits, so "x<00>a<00>b" gives "xab".
            clsTestRes.g_strResult = "x<00>a<00>b";
            Assert.True(rs232.ParseResult(1));
            Assert.Equal("xab", clsTestRes.g_strResult);
            clsTestRes.g_strResult = "Switch is Ready.";
            Assert.False(rs232.ParseResult(1));
            clsTestRes.g_strResult = "ok<00";
            Assert.False(rs232.ParseResult(1));
            // An empty reply fails when the flag is 1 and passes when it is 0.
            clsTestRes.g_strResult = "";
            Assert.False(rs232.ParseResult(1));
            Assert.True(rs232.ParseResult(0));
        }
    }

    [Collection("switch")]
    public class SendCommTests
    {
        [Fact]
        public void LongCommandsGoInChunksAndRepliesLandThroughOnRxLine()
        {
            clsTestRes.g_strCOM = "COM1";
            var comm = new clsSendComm();
            Assert.True(comm.Test_Port());
            Assert.True(comm.OpenConn());
            // This value shows that the two setting commands, sent while big-response is off,
            // leave g_strResult as it was.
            clsTestRes.g_strResult = "unchanged";
            comm.SendComm("$01|001|05|07");
            comm.SendComm("$01|001|08|chunked text");
            Assert.Equal("unchanged", clsTestRes.g_strResult);

            // With big-response on and First false, the ready reply lands in g_strResult and the
            // read-configuration record lands in g_strResult_2.
            clsTestRes.g_blBigResponse = true;
            clsTestRes.g_blBigResponse_First = false;
            comm.SendComm("$01|008|00|00");
            comm.SendComm("$01|007|01");
            clsTestRes.g_blBigResponse = false;
            comm.CloseConn();

            Assert.Equal("<00>Switch is Ready.", clsTestRes.g_strResult);
            // The Chr(4)-separated "07" and "chunked text" show that the long 08 text reached the
            // switch whole after being sent in chunks.
            Assert.Contains("\u000407\u0004chunked text\u0004", clsTestRes.g_strResult_2);
            Assert.False(clsTestRes.g_blBigResponse_First);
        }

        [Fact]
        public void TestPortIsFalseForAPortThatIsNotThere()
        {
            clsTestRes.g_strCOM = "COM9";
            Assert.False(new clsSendComm().Test_Port());
        }
    }
}
