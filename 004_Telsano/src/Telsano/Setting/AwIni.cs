/*
 * Reads and writes ini file values through the kernel32 GetPrivateProfileString and
 * WritePrivateProfileString functions, using ANSI strings. The file path is fixed at construction:
 * it is either passed in or built from the startup folder, a backslash, the product name and
 * ".ini". Each call goes straight to the file.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Telsano.Setting
{
	/// <summary>
	/// この class は Ini ファイルの人間的なプログラムによるアクセスを提供します。
	/// この class ではすべての（自然な）拡張子を持つファイルを ini ファイルとして取扱います。
	/// </summary>
	public class AwIni
	{
		private string _fileName;

		[
		DllImport("kernel32.dll", CharSet=CharSet.Ansi, EntryPoint="GetPrivateProfileString")
		]
		private static extern int apiGetPrivateProfileString(string lpAppName, string lpKeyName, string lpDefault,
			System.Text.StringBuilder lpReturnedString, int nSize, string lpFileName);

		[
		DllImport("kernel32.dll", EntryPoint="WritePrivateProfileString", CharSet=CharSet.Ansi)
		]
		private static extern int apiWritePrivateProfileString(string lpAppName, string lpKeyName, string lpString,
			string lpFileName);

		public AwIni(string fileName)
			: base()
		{
			_fileName = fileName;
		}

		/// <summary>
		/// パラメーターを指定しないコンストラクタです.exe ファイルに対応した ini ファイルを操作できます。
		/// </summary>
		public AwIni() : base()
		{
			_fileName = Application.StartupPath + @"\" + Application.ProductName + ".ini";
		}

		public string GetValue(string section, string key, string defaultValue)
		{
			System.Text.StringBuilder returnValue = new System.Text.StringBuilder(256);

			// The 256-character buffer cuts longer values to 255 characters, and a missing key
			// yields defaultValue.
			apiGetPrivateProfileString(section, key, defaultValue, returnValue, 256, _fileName);
			return returnValue.ToString();
		}

		public void WriteValue(string section, string key, string value)
		{
			// Empty strings are written unchanged, while other values are trimmed first, so " a "
			// is stored as "a".
			if (value == "")
			{
				apiWritePrivateProfileString(section, key, "", _fileName);
				return;
			}

			value = value.Trim();
			apiWritePrivateProfileString(section, key, value, _fileName);
		}
	}
}
