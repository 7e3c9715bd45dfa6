/*
 * Sends text commands through a CommLine link and keeps each received line in shared clsTestRes
 * fields, where callers read the reply. SendCommand returns only after a fixed pause.
 */
using Global;
using System;

namespace Driver
{
    public class clsDriverConfig : JH.CommBase.CommLine
    {
        public clsDriverConfig ()
        {
        }

        public void SendCommand(string s)
        {
            try
            {
                string p1 = string.Empty;
                string p2 = string.Empty;

                // Character 0x03 is appended before the length check, so it counts toward the
                // 15-character split. A 20-character command becomes 21 characters and is sent as
                // 15, then 6.
                s = s + "\x03";

                if(s.Length > 15)
                {
                    p1 = s.Substring(0, 15);
                    Send(p1);

                    Sleep(200);

                    p2 = s.Substring(15);
                    Send(p2);
                }
                else
                    Send (s);


                Sleep (300);
            }
            catch (Exception)
            {
                // Any failure while sending or pausing reaches the caller as an
                // ApplicationException with the message SEND_FAIL.
                throw new System.ApplicationException("SEND_FAIL");
            }
        }


        /// <summary>
        /// Lines equal to "&lt;00&gt;" are dropped. With g_blBigResponse set, g_blBigResponse_First
        /// alternates successive lines between g_strResult and g_strResult_2; otherwise each line
        /// overwrites g_strResult.
        /// </summary>
        protected override void OnRxLine(string s)
        {
            try
            {
                if (s != "<00>")
                {
                    if (clsTestRes.g_blBigResponse == true)
                    {
                        if (clsTestRes.g_blBigResponse_First == false)
                        {
                            clsTestRes.g_strResult = s;
                            clsTestRes.g_blBigResponse_First = true;
                        }
                        else
                        {
                            clsTestRes.g_strResult_2 = s;
                            clsTestRes.g_blBigResponse_First = false;
                        }
                    }
                    else
                    {
                        clsTestRes.g_strResult = s;
                    }

                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
