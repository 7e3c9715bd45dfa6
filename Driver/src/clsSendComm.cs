/*
 * Wraps two serial transports: clsSendComm drives a clsDriverConfig link, and clsSendCommRS232
 * drives an Rs232 port at 115200 baud, and both take the port name from clsTestRes.g_strCOM. With
 * the RS232 wrapper, callers open the port, send a command, call ReadSwitch to gather the reply
 * into clsTestRes.g_strResult, and then call ParseResult to check its status and strip it. Open
 * and port-test failures come back as false rather than as exceptions. clsSendComm rethrows send
 * and close errors, while clsSendCommRS232 ignores them.
 */
using Global;
using JH.CommBase;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Text;
using static JH.CommBase.CommBase;

namespace Driver
{
    public class clsSendComm
    {
        /// <summary>
        /// One link per instance, built in the constructor and used by every method below, so open,
        /// send and close all act on the same port.
        /// </summary>
        private clsDriverConfig objDriverConfig;

        public clsSendComm()
        {
            objDriverConfig = new clsDriverConfig();
        }

        public void SendComm(string strComm)
        {
            try
            {
                objDriverConfig.SendCommand(strComm);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void CloseConn()
        {
            try
            {
                objDriverConfig.Close();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Any exception thrown by Open is reported as false instead of propagating.
        /// </summary>
        public bool OpenConn()
        {
            bool functionReturnValue = false;

            try
            {
                if (objDriverConfig.Open())
                {
                    functionReturnValue = true;
                }
                else
                {
                    functionReturnValue = false;
                }
            }
            catch (Exception)
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        public bool Test_Port()
        {
            bool functionReturnValue = false;

            try
            {
                // Only a status of available gives true; any other status, or an exception, gives
                // false.
                if (objDriverConfig.IsPortAvailable(clsTestRes.g_strCOM) == PortStatus.available)
                {
                    functionReturnValue = true;
                }
                else
                {
                    functionReturnValue = false;
                }
            }
            catch (Exception)
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }
    }
    public class clsSendCommRS232
    {
        Rs232 objRS232;

        public clsSendCommRS232()
        {
            objRS232 = new Rs232();
        }

        /// <summary>
        /// Text is encoded as ASCII, so characters outside ASCII are sent as '?'. Write errors are
        /// swallowed, and the caller gets no signal.
        /// </summary>
        public void SendComm(string strComm)
        {
            try
            {
                objRS232.Write(Encoding.ASCII.GetBytes(strComm));
            }
            catch (Exception)
            {
            }
        }

        public void CloseConn()
        {
            try
            {
                objRS232.Close();
            }
            catch (Exception)
            {
            }
        }

        public bool IsConnOpen()
        {
            bool functionReturnValue = false;

            try
            {
                if (objRS232.IsOpen)
                {
                    functionReturnValue = true;
                }
                else
                {
                    functionReturnValue = false;
                }
            }
            catch (Exception)
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        public bool OpenConn()
        {
            bool functionReturnValue = false;

            try
            {
                // Everything after the first three characters of g_strCOM is the port number, so
                // "COM4" gives 4. A name that is too short, or whose tail is not a number, throws,
                // and the catch returns false.
                int iPort = Conversions.ToInteger(clsTestRes.g_strCOM.Substring(3));
                // Opens at 115200 baud, 8 data bits, no parity and one stop bit. Success is judged
                // by IsOpen afterwards, not by Open itself.
                objRS232.Open(iPort, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096);

                if (objRS232.IsOpen)
                {
                    functionReturnValue = true;
                }
                else
                {
                    functionReturnValue = false;
                }
            }
            catch (Exception)
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Starts g_strResult empty, then reads one byte at a time until Read returns -1, appending
        /// each byte as a character but skipping codes 10 and 13. An exception ends the read
        /// quietly and keeps what was gathered.
        /// </summary>
        public void ReadSwitch()
        {
            clsTestRes.g_strResult = string.Empty;

            try
            {
                while (objRS232.Read(1) != -1)
                {
                    char s = Strings.Chr(objRS232.InputStream[0]);
                    if (Strings.Asc(s) != 10 && Strings.Asc(s) != 13)  // DELETE CARRIAGE RETUNR AND LINE FEED
                        clsTestRes.g_strResult += s;
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Reads the reply from g_strResult, as filled by ReadSwitch, rather than from a parameter;
        /// iReturnBlank only matters when that reply is empty.
        /// </summary>
        public bool ParseResult(int iReturnBlank)
        {
            int idx;
            int bufferPtr;
            string strReply;
            char[] response = new char[7];

            bufferPtr = 0;

            strReply = string.Empty;
            idx = 0;

            do
            {
                response[idx] = (char)0;
                ++idx;
            } while (idx <= 5);

            strReply = clsTestRes.g_strResult;

            if (strReply != "")
            {
                // InStr returns the 1-based position of '<', and GetChar is also 1-based, so
                // response[0] is '<' and response[1] and response[2] are the two status
                // characters. For "ABC<00>", bufferPtr is 4 and both are '0'. A reply without
                // '<', or without three characters after it, fails.
                bufferPtr = Strings.InStr(1, strReply, "<", CompareMethod.Binary);
                if (bufferPtr == 0 || bufferPtr + 3 > strReply.Length)
                {
                    return false;
                }
                response[0] = Strings.GetChar(strReply, bufferPtr);
                response[1] = Strings.GetChar(strReply, bufferPtr + 1);
                response[2] = Strings.GetChar(strReply, bufferPtr + 2);
                response[3] = Strings.GetChar(strReply, bufferPtr + 3);

                // Any status other than "00" fails and leaves g_strResult as received. For "<80>",
                // response[1] is '8' and the method returns false.
                if (Strings.StrComp(Conversions.ToString(response[1]), "0", CompareMethod.Binary) != 0 ||
                   Strings.StrComp(Conversions.ToString(response[2]), "0", CompareMethod.Binary) != 0)
                {
                    return false;
                }
                else // BECAUSE OF <80> STATUS THAT indicates NO CARD, CODE TOOK AWAY 00
                {
                    // Every "<00>" is removed from the stored result so only the rest of the reply
                    // remains; "ABC<00>" leaves "ABC".
                    clsTestRes.g_strResult = Strings.Replace(clsTestRes.g_strResult, "<00>", "");
                    return true;
                }
            }
            else
            {
                // An empty reply fails when iReturnBlank is 1. Any other value treats it as
                // success.
                if (iReturnBlank == 1)
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
        }
    }
}
