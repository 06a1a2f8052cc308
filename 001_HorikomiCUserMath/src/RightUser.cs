using System;
using Microsoft.VisualBasic;

namespace HorikomiC_UserMath
{
    public class RightUser
    {
        private string ProgName;
        private float VerNo;
        private string UserCode1;
        private string[] Request;
        private string[] Reply;

        public RightUser()
        {
            // Slot 0 of both arrays stays null; pairs sit at indexes 1 to 10 and Ask scans only
            // that range.
            Request = new string[11];
            Reply = new string[11];

            try
            {
                UserCode1 = "Ethernet";
                VerNo = 2.0f;
                ProgName = "掘り込みＣ";
                // Request[i] pairs with Reply[i]; editing one side without the other breaks that
                // challenge.
                Request[1] = "ABCDEFG";
                Request[2] = "EGEKREL";
                Request[3] = "KFWEMFDIOPGUOPO";
                Request[4] = "468539ERE0372";
                Request[5] = "KGMFL4URJGMV";
                Request[6] = "JRTLTPFUIDEHRKF";
                Request[7] = "FLDDOERRJFBV";
                Request[8] = "SFDFKFGERUEIEO";
                Request[9] = "POUYTEEHJKBXC";
                Request[10] = "ZCCVBNKLHDSERTUY";
                Reply[1] = "183746FJFHE84";
                Reply[2] = "KJHGFDNVCU";
                Reply[3] = "RRTBT5678934";
                Reply[4] = "GHJMNFRRERE";
                Reply[5] = "HFERPTKV83KFG";
                Reply[6] = "MXBEELEUT9";
                Reply[7] = "383JKMTGF0EP";
                Reply[8] = "DFKJRTI40TRIG";
                Reply[9] = "RLJKWRFGOFD";
                Reply[10] = "49RTIFLBKSGTE335";
            }
            catch (Exception ex)
            {
                // Rethrowing with "throw ex" resets the stack trace to this method.
                throw ex;
            }
        }

        /// <summary>
        /// Any phrase other than the exact key sets both outputs to "None", so callers can test for
        /// that.
        /// </summary>
        public void User(string StrU, ref string User1, ref string User2)
        {
            try
            {
                if (StrU == "あなたは誰")
                {
                    User1 = UserCode1;
                    User2 = CommonModule.UserCode2;
                }
                else
                {
                    User1 = "None";
                    User2 = "None";
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public string CustomerName()
        {
            try
            {
                return CommonModule.UserName;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public string MachineName()
        {
            try
            {
                return CommonModule.KikaiName;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public string PrName(string StrP)
        {
            try
            {
                if (StrP == "プログラム名")
                {
                    return ProgName;
                }
                else
                {
                    return "None";
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public float ProgVerNo(string StrP)
        {
            try
            {
                if (StrP == "バージョン")
                {
                    return VerNo;
                }
                else
                {
                    // -1.0 marks a wrong key phrase, since a real version is never negative.
                    return -1.0f;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public DateTime AskDllDate(string StrT)
        {
            // Returned for a wrong key phrase so callers can tell it from the build date.
            DateTime defaultDate = new DateTime(2000, 1, 1);

            try
            {
                if (StrT == "ＤＬＬ作成日")
                {
                    return CommonModule.DllDate;
                }
                else
                {
                    return defaultDate;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public string Ask(object RequestStr)
        {
            try
            {
                for (int i = 1; i <= 10; i++)
                {
                    // Uses Visual Basic comparison with text compare off, so matching is
                    // case-sensitive and a numeric or other object argument is compared by VB
                    // conversion rules.
                    if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(RequestStr, Request[i], false))
                    {
                        return Reply[i];
                    }
                }

                // Also returned when nothing matches, including a null argument.
                return "None";
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
