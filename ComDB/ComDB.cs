using System;
using System.Reflection;
using System.IO;
using System.Runtime.InteropServices;

namespace ComDB
{
    public class COMDB
    {
        public static void CompactAccessDB123(string connectionString, string mdwfilename)
        {
            //根据连接源字符串得到的，连接字符串
            //connectionString为连接打开Access数据库的字符串，例如下面的连接字符串:
            //"Provider ＝ Microsoft.Jet.OLEDB.4.0; DataSource = D:\data.mdb"

            string TmpConnectionString = connectionString.Replace("TelriLioData.mdb", "tempData.mdb");
            // Must name the file TmpConnectionString points to after the replace.
            String strTmpFileFullPath = AppDomain.CurrentDomain.BaseDirectory + "\\FKData\\tempData.mdb";

            Object[] oPara ;         
            //创建com中的类型实例
            Object objJRO = Microsoft.VisualBasic.Interaction.CreateObject("JRO.JetEngine");         
            //指定方法的参数
            oPara = new Object[] { connectionString, TmpConnectionString };

            try
            {
                //消除Access数据库的碎片

                objJRO.GetType().InvokeMember("CompactDatabase",
                    BindingFlags.InvokeMethod, null, objJRO, oPara);          
            }
            catch
            {
                // Returning before the delete keeps the original database when compacting fails.
                return;
            }
            // File.Move throws if the destination exists, so the old file is deleted first.
            File.Delete(mdwfilename);
            File.Move(strTmpFileFullPath, mdwfilename);
            //释放com资源
            Marshal.ReleaseComObject(objJRO);

            objJRO = null;
        }

    }
}
