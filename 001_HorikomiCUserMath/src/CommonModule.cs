using System;
using Microsoft.VisualBasic;

namespace HorikomiC_UserMath
{
    internal static class CommonModule
    {
        /// <summary>
        /// Read by CustomerName, MachineName, User and AskDllDate as fixed answers.
        /// </summary>
        public static string UserName = "ExampleCustomer";
        public static string KikaiName = "TEST-PC";
        public static string UserCode2 = "ABCD1234E5FE";
        public static DateTime DllDate = new DateTime(2020, 7, 12);
    }
}
