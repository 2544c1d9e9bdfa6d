/*
 * When the first argument matches a fixed GUID, works out a date 22 days ahead, prints it and
 * saves it encrypted as a binary value under LocalMachine\SOFTWARE\Licenses, but only if that
 * value is not already there. Any exception is printed.
 */
using System;
using WFTools;

namespace WinFamPreReq
{
	class ConsoleApp
	{
		private byte[] keya = new byte[24];
		private byte[] keyb = new byte[8];

		// implementation of delphi paramstr function
		private string paramstr(int strindex)
		{
			string[] s= Environment.GetCommandLineArgs();
			
			// An index past the end returns an empty string instead of throwing. Index 0 is the
			// program path.
			if (strindex > s.Length -1) return "";
			return s[strindex];
		}

		private void SetTrialDate()
		{
			try
			{				
				SystemTools MP = new SystemTools();
				if (paramstr(1) == "{C4370868-B50F-4272-B38F-1DE566B55926}")
				{
					string s;
					s= DateTime.Now.AddDays(22).ToString("dd MMM yyyy");
					Console.WriteLine( s );
					Microsoft.Win32.RegistryKey reg = Microsoft.Win32.Registry.LocalMachine;
					Microsoft.Win32.RegistryKey reg1 = reg.OpenSubKey(@"SOFTWARE\Licenses\", true);
					// Opening for write returns null when the key is absent, so the key is created
					// and then reopened writable.
					if (reg1 == null)
					{
						reg.CreateSubKey(@"SOFTWARE\Licenses");

						reg1 = reg.OpenSubKey(@"SOFTWARE\Licenses\", true);
					}
					// Writing only when the value is missing keeps later runs from pushing the
					// stored date forward.
					if (reg1.GetValue("{C4370868-B50F-4272-B38F-1DE566B55926}") == null)
					{
						reg1.SetValue("{C4370868-B50F-4272-B38F-1DE566B55926}", MP.Encrypt(s, keya, keyb), Microsoft.Win32.RegistryValueKind.Binary);
					}
					// Prints a fresh encrypt-decrypt round trip of s, not the value read back from
					// the registry.
					Console.WriteLine(MP.Decrypt(MP.Encrypt(s, keya, keyb),  keya, keyb));
				}
			}
			catch (Exception ex)
			{
				Console.WriteLine(ex.ToString());
			}
		}

		public static void Main()
		{
			ConsoleApp test1b = new ConsoleApp();
			test1b.SetTrialDate();			
		}
	}
}
