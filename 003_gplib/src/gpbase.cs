using System;
using System.IO;
using Microsoft.VisualBasic;
using System.Text;
using System.Windows.Forms;

namespace gplib
{
    /// <summary> 共通プロシージャ定義クラス </summary>
    public class gpbase
    {
        public static string cur_path;
        public static string man_path;

        public static string prog_name;

        public static string cmd_line;

        /// <summary> ログに入れる共通のメッセージ文 </summary>
        public static string gr_message;

        public gpbase() { }

        /// <summary>
        /// プログラム実行時の初期設定
        /// </summary>
        public static void start_program()
        {
            cur_path = Environment.CurrentDirectory;
            man_path = cur_path;
            // Paths are cut at the first "prgsrc" or "prgbin". X\prgsrc\bin\Debug gives cur_path
            // X\prgbin and man_path X\manual, while X\prgbin\tool changes only man_path, to
            // X\manual.
            if (cur_path.IndexOf("prgsrc", 0) > -1)
            {
                /* Visual Studio2010build出力フォルダはprgbinに変更する */
                cur_path = cur_path.Substring(0, cur_path.IndexOf("prgsrc", 0)) + @"prgbin";
                man_path = man_path.Substring(0, man_path.IndexOf("prgsrc", 0)) + @"manual";
            }
            else if (cur_path.IndexOf("prgbin", 0) > -1)
                man_path = man_path.Substring(0, man_path.IndexOf("prgbin", 0)) + @"manual";

            prog_name = AppDomain.CurrentDomain.FriendlyName;
            /* コマンドライン文字列の取得 */
            cmd_line = Environment.CommandLine;
            if (cmd_line.IndexOf(prog_name) >= 0)
            {
                // Mid is 1-based, so the +2 skips the character right after the name, which is the
                // closing quote or the separating space, and Trim below removes the rest. So
                // "X\tool.exe" -a gives -a, and a command line that ends with the name gives "".
                cmd_line = Strings.Mid(cmd_line, cmd_line.IndexOf(prog_name) + Strings.Len(prog_name) + 2);
                if (prog_name.IndexOf(".exe", 0) >= 0)
                    prog_name = prog_name.Substring(0, prog_name.IndexOf(".exe", 0));
            }
            else
            {
                // If the friendly name is absent, the name without ".exe" is tried: tool -a with
                // friendly name tool.exe gives prog_name tool and cmd_line -a.
                if (prog_name.IndexOf(".exe", 0) >= 0)
                    prog_name = prog_name.Substring(0, prog_name.IndexOf(".exe", 0));
                if (cmd_line.IndexOf(prog_name) >= 0)
                    cmd_line = Strings.Mid(cmd_line, cmd_line.IndexOf(prog_name) + Strings.Len(prog_name) + 2);
            }
            cmd_line = cmd_line.Trim();
        }

        /// <summary>
        /// 操作ログ記録処理
        /// </summary>
        /// <param name="message">記録するメッセージ列</param>
        public static void operate_log(string message)
        {
            string op_logname;
            string work = DateAndTime.Now.ToString() + ";OPE:" + message;
            // start_program must run first so that cur_path and prog_name are set. The file is
            // opened for append and closed on every entry, and an I/O failure reaches the caller.
            op_logname = cur_path + @"\" + prog_name + ".log";
            StreamWriter op_logstr = new StreamWriter(op_logname, true);
            op_logstr.WriteLine(work);
            op_logstr.Close();
            op_logstr = null;
        }

        /// <summary>
        /// エラーログ記録処理
        /// </summary>
        /// <param name="message">記録するメッセージ列</param>
        public static void error_log(string message)
        {
            string err_logname;

            string work = DateAndTime.Now.ToString() + ";ERR:" + message;
            // This writes to the same file as operate_log. Only the ";ERR:" tag marks these
            // entries.
            err_logname = cur_path + @"\" + prog_name + ".log";
            StreamWriter err_logstr = new StreamWriter(err_logname, true);
            err_logstr.WriteLine(work);
            err_logstr.Close();
            err_logstr = null;
        }

        /// <summary>
        /// データファイルの漢字コードを取得する。
        /// Microsoft Shift_JIS
        /// Windows-31J Shift_JIS
        /// Shift_JIS Shift_JIS
        /// EUC-JP EUC-JP
        /// Unicode UTF-16LE
        /// Unicode (Big Endian) UTF-16BE
        /// UTF-8 UTF-8
        /// </summary>
        public static Encoding get_textfile_encoding(string textfilename)
        {
            FileStream ansfile = new System.IO.FileStream(textfilename, FileMode.Open, FileAccess.Read);
            // The buffer matches the file length, so an empty file yields ASCII.
            byte[] worktext = new byte[ansfile.Length];
            ansfile.Read(worktext, 0, worktext.Length);
            ansfile.Close();
            return GetCode(worktext);
        }

        public static Encoding GetCode(byte[] bytes)
        {
            //これはJISか、EUC-JPか、SJISか、Unicodeか調べる
            //JISは「ESC $ @」か「ESC $ B」
            //EUC-JPは「ESC」以外の7bit文字がなく、8bit文字がEUC-JPの範囲内
            //SJISはJIS、EUC-JP以外で、8bit文字がSJISの範囲内
            //Unicodeは0x00が多く含まれる
            //どれでもないときはnullを返す

            int len = bytes.Length;
            byte b1, b2, b3, b4;

            //Unicode
            bool unicode = false;
            int i;
            for (i = 0; i <= len - 1; i++)
            {
                b1 = bytes[i];
                // Any byte 0x00–0x06, 0x7F or 0xFF marks the data as not plain 8-bit text. The
                // first 0x00 followed by a byte up to 0x7F returns UTF-16: little-endian when it
                // stands at an odd index, so "AB" as 41 00 42 00 matches at index 1, and
                // big-endian at an even one, as 00 41 00 42 at index 0. If no such pair exists,
                // null is returned below and no Japanese test runs.
                if ((b1 <= 0x06 || b1 == 0x7F || b1 == 0xFF) && b1 != 0x1B)
                {
                    unicode = true;
                    if (b1 == 0x00 && i < len - 1 && bytes[i + 1] <= 0x7F)
                    {
                        return i % 2 == 0 ? Encoding.BigEndianUnicode : Encoding.Unicode;
                    }
                }
            }

            if (unicode)
            {
                return null;
            }

            //ISO-2022-JP (JIS)
            bool notJapanese = true;
            // Without ESC or any byte from 0x80 up, the data is taken as ASCII. An empty array
            // also ends here.
            for (i = 0; i <= len - 1; i++)
            {
                b1 = bytes[i];
                if ((b1 == 0x1B || (0x80 <= b1 && b1 != 0xFF)))
                {
                    notJapanese = false;
                    break;
                }
            }

            if (notJapanese)
            {
                return System.Text.Encoding.ASCII;
            }

            //ISO-2022-JP ESC -> (0x1B 0x24 0x40) or (0x1B 0x24 0x42) or (0x1B 0x28 0x42) or (0x1B 0x28 0x4A) or (0x1B 0x28 0x49)
            //ISO-2022-JP-2 ESC -> (0x1B 0x24 0x28 0x44)
            for (i = 0; i <= len - 3; i++)
            {
                // The loop stops at len - 3 so bytes[i + 2] stays in range. The four- and six-byte
                // forms check their own bound before reading further. Every escape matched returns
                // code page 50220.
                b1 = bytes[i];
                b2 = bytes[i + 1];
                b3 = bytes[i + 2];
                if (b1 == 0x1B)
                {
                    if (b2 == 0x24 && b3 == 0x40)
                    {
                        //ISO-2022-JP
                        return System.Text.Encoding.GetEncoding(50220);
                    }
                    else if (b2 == 0x24 && b3 == 0x42)
                    {
                        //ISO-2022-JP
                        return System.Text.Encoding.GetEncoding(50220);
                    }
                    else if (b2 == 0x28 && (b3 == 0x42 || b3 == 0x4A))
                    {
                        //ISO-2022-JP
                        return System.Text.Encoding.GetEncoding(50220);
                    }
                    else if (b2 == 0x28 && b3 == 0x49)
                    {
                        //ISO-2022-JP
                        return System.Text.Encoding.GetEncoding(50220);
                    }
                    else if (i < len - 3)
                    {
                        b4 = bytes[i + 3];
                        if (b2 == 0x24 && b3 == 0x28 && b4 == 0x44)
                        {
                            //ISO-2022-JP
                            return System.Text.Encoding.GetEncoding(50220);
                        }
                        else if (i < len - 5 && b2 == 0x26 && b3 == 0x40 && b4 == 0x1B && bytes[i + 4] == 0x24 && bytes[i + 5] == 0x42)
                        {
                            //JIS
                            return System.Text.Encoding.GetEncoding(50220);
                        }
                    }
                }
            }

            //当てはまるものがない → UTF-8、EUC-JP、SJISのいずれか

            //UTF-8
            //  2Byte 110xxxxx(C0-DF)10xxxxxx(80-BF)
            //  3Byte 1110xxxx(E0-EF) 10xxxxxx 10xxxxxx
            int sjis, euc, utf8;
            // Each pass below counts the bytes that form valid sequences for one encoding and
            // skips past a match. The winner must be strictly greater than both other scores, so a
            // tie, including all zeros, returns null. Example: UTF-8 "あ" is E3 81 82, which scores
            // sjis 2 (E3 81 fits a lead/trail pair), euc 0 and utf8 3, so UTF-8 is chosen.
            sjis = 0;
            //SJIS
            //1 0x81-0x9F, 0xE0-0xFC 0x40-0x7E, 0x80-0xFC
            //2 0xA1-0xDF
            for (i = 0; i <= len - 2; i++)
            {
                b1 = bytes[i];
                b2 = bytes[i + 1];
                // Only two-byte characters score. A lone half-width kana byte adds nothing, and a
                // lead byte with an out-of-range trail byte is passed over alone.
                if ((0x81 <= b1 && b1 <= 0x9F || 0xE0 <= b1 && b1 <= 0xFC))
                {
                    if (0x40 <= b2 && b2 <= 0x7E || 0x80 <= b2 && b2 <= 0xFC)
                    {
                        sjis = sjis + 2;
                        i = i + 1;
                    }
                }
            }
            euc = 0;
            //EUC-JP
            //1 0xA1-0xFE 0xA1-0xFE
            //2 0xA1-0xDF
            //3 0xA1-0xFE 0xA1-0xFE
            for (i = 0; i <= len - 2; i++)
            {
                b1 = bytes[i];
                b2 = bytes[i + 1];
                if ((0xA1 <= b1 && b1 <= 0xFE && 0xA1 <= b2 && b2 <= 0xFE) || (b1 == 0x8E && (0xA1 <= b2 && b2 <= 0xDF)))
                {
                    //0xA1-0xFE は0xA1-0xFEの２バイト
                    //0x8E は0xA1-0xDFの２バイト
                    euc = euc + 2;
                    i = i + 1;
                }
                else if (i < len - 2)
                {
                    b3 = bytes[i + 2];
                    if (b1 == 0x8F && (0xA1 <= b2 && b2 <= 0xFE) && (0xA1 <= b3 && b3 <= 0xFE))
                    {
                        //0x8F は0xA1-0xFE0xA1-0xFEの３バイト
                        euc = euc + 3;
                        i = i + 2;
                    }
                }
            }
            utf8 = 0;
            //UTF-8
            //1 0xC0-0xDF 0x80-0xBF
            //2 0xE0-0xEF 0x80-0xBF 0x80-0xBF
            for (i = 0; i <= len - 2; i++)
            {
                b1 = bytes[i];
                b2 = bytes[i + 1];
                if ((0xC0 <= b1 && b1 <= 0xDF) && (0x80 <= b2 && b2 <= 0xBF))
                {
                    //２バイト文字
                    utf8 = utf8 + 2;
                    i = i + 1;
                }
                else if (i < len - 2)
                {
                    b3 = bytes[i + 2];
                    if ((0xE0 <= b1 && b1 <= 0xEF) && (0x80 <= b2 && b2 <= 0xBF) && (0x80 <= b3 && b3 <= 0xBF))
                    {
                        //３バイト文字
                        utf8 = utf8 + 3;
                        i = i + 2;
                    }
                }
            }
            //一番バイト数の多い感じにする。
            if (euc > sjis && euc > utf8)
            {
                //EUC-JP
                return System.Text.Encoding.GetEncoding(51932); //51932はEUC-JP
            }
            else if (sjis > euc && sjis > utf8)
            {
                //SJIS
                return System.Text.Encoding.GetEncoding(932); //932はShift_JIS
            }
            else if (utf8 > euc && utf8 > sjis)
            {
                //UTF-8
                return System.Text.Encoding.UTF8;
            }

            //どれでもないか、調べられない
            return null;
        }

        /// <summary>
        /// ストアドプロシージャ用の文字列変換処理
        /// </summary>
        /// <param name="charletters">変換対象文字列</param>
        public static string cnvsqltext(string charletters)
        {
            string result = "";

            // Strings.Len gives 0 for null, so null and empty both return "". Only single quotes
            // are doubled, so it's becomes it''s.
            if (Strings.Len(charletters) > 0)
            {
                int cnt1 = 0;
                do
                {
                    cnt1++;
                    if (string.CompareOrdinal(charletters.Substring(cnt1 - 1, 1), "'") == 0)
                        result = result + "''";
                    else
                    {
                        result = result + charletters.Substring(cnt1 - 1, 1);
                    }
                } while (cnt1 != Strings.Len(charletters));
            }
            return result;
        }

        /// <summary>
        /// CSV形式記述用の文字列変換処理
        /// </summary>
        /// <param name="charletters">変換対象文字列</param>
        public static string cnvcsvtext(string charletters)
        {
            string result = "";

            // Double quotes are doubled, so a"b becomes a""b. No enclosing quotes are added, and
            // null gives "".
            if (Strings.Len(charletters) > 0)
            {
                int cnt1 = 0;
                do
                {
                    cnt1++;
                    if (string.CompareOrdinal(charletters.Substring(cnt1 - 1, 1), "\"") == 0)
                        result = result + "\"\"";
                    else
                    {
                        result = result + charletters.Substring(cnt1 - 1, 1);
                    }
                } while (cnt1 != Strings.Len(charletters));
            }
            return result;
        }
    }
}
