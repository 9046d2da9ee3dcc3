/*
 * Decides whether the product is activated and encrypts or decrypts stored strings. IsActivated
 * reads a ProductKey value from the registry, reverses its character substitutions with DecryptKey
 * and passes the result to IsValidKey, which tests fixed positions of a 15-character key.
 * EncryptKey and DecryptKey are position-by-position inverses. EncryptString and DecryptString
 * wrap AES in CBC mode with an Rfc2898DeriveBytes key and Base64 text, both passing the same
 * passphrase, salt, iteration count and IV.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System;
using System.IO;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;
using System.Text;
using Prinovan.ADInfoLibrary;

namespace Prinovan.AdInfo
{
	public class Keys
	{
		public Keys()
		{
		}

		public static bool IsActivated()
		{
			bool flag;
			
            try
			{
				// Looks under HKEY_LOCAL_MACHINE at the native path first, then at the WOW6432Node
				// path; if neither key exists the product counts as not activated.
				RegistryKey subKey = Registry.LocalMachine.OpenSubKey("Software\\Prinovan\\ADInfo");
                if (subKey == null)
				{
					subKey = Registry.LocalMachine.OpenSubKey("Software\\WOW6432Node\\Prinovan\\ADInfo");
                    if (subKey == null)
					{
						flag = false;
						return flag;
					}
				}
				string empty = string.Empty;
				empty = Conversions.ToString(subKey.GetValue("ProductKey", string.Empty));
                if (string.IsNullOrEmpty(empty))
				{
					flag = false;
				}
				else
				{
					// DecryptKey returns null on failure and IsValidKey returns false for null, so
					// a malformed stored key fails activation.
					flag = Keys.IsValidKey(Keys.DecryptKey(empty));
				}
			}
			catch (Exception exception1)
			{
                // Keeps the Visual Basic Err state in step with the caught exception; any failure,
                // such as denied registry access, is logged and reported as not activated.
                ProjectData.SetProjectError(exception1);
                Exception exception = exception1;
				
                Log.WriteDebugEntry(string.Concat("Error encountered whilst checking activation: ", exception.Message));
                flag = false;
                ProjectData.ClearProjectError();
            }
            return flag;
		}

		public static bool IsValidKey(string DecryptedKey)
		{
			bool flag;
			try
			{
				// Tests run in order and the first failure returns false; a non-digit where a
				// digit is parsed makes Conversions.ToInteger throw, which the catch also turns
				// into false.
				if (string.IsNullOrEmpty(DecryptedKey))
				{
					flag = false;
				}
				else if (DecryptedKey.Length != 15)
				{
					flag = false;
				}
				else if (Conversions.ToInteger(Conversions.ToString(DecryptedKey[0])) >= 6)
				{
					flag = false;
				}
				else if (Conversions.ToInteger(Conversions.ToString(DecryptedKey[1]) + Conversions.ToString(DecryptedKey[2]) + Conversions.ToString(DecryptedKey[3])) % 7 != 0)
				{
					// Digits 1 to 3 form a number that must be a multiple of 7: "014" gives 14 and
					// passes, while "015" gives 15 and fails.
					flag = false;
				}
				else if (!char.IsLetter(DecryptedKey[7]))
				{
					flag = false;
				}
				else if (Conversions.ToInteger(Conversions.ToString(DecryptedKey[6])) >= 3)
				{
					flag = false;
				}
				else if (DecryptedKey[9] != DecryptedKey[12])
				{
					flag = false;
				}
				else if (Operators.CompareString(Conversions.ToString(DecryptedKey[13]), "R", false) != 0 && Operators.CompareString(Conversions.ToString(DecryptedKey[13]), "Q", false) != 0 && Operators.CompareString(Conversions.ToString(DecryptedKey[13]), "P", false) != 0)
				{
					flag = false;
				}
				else
				{
					// All checks passed; indexes 4, 5, 8, 10, 11 and 14 are never examined, so any
					// characters there are accepted.
					flag = true;
				}
			}
			catch (Exception exception1)
			{
                ProjectData.SetProjectError(exception1);
                Exception exception = exception1;
                flag = false;
                ProjectData.ClearProjectError();
            }
            return flag;
		}

		public static string EncryptKey(string OriginalKey)
		{
			string str;
			try
			{
				StringBuilder stringBuilder = new StringBuilder();
				// The first four characters are read as one integer, 21 is added and the sum is
				// appended in decimal, so "1234" becomes "1255"; DecryptKey reads exactly four
				// characters back, so the round trip holds only while the sum has four digits.
				stringBuilder.Append(checked(Conversions.ToInteger(Conversions.ToString(OriginalKey[0]) + Conversions.ToString(OriginalKey[1]) + Conversions.ToString(OriginalKey[2]) + Conversions.ToString(OriginalKey[3])) + 21));
				stringBuilder.Append(OriginalKey[4]);
				stringBuilder.Append(OriginalKey[5]);
				// Character codes shift: index 6 by +5 ('1' becomes '6'), index 9 by −4 and index
				// 10 by +4; DecryptKey applies the opposite shifts.
				stringBuilder.Append(Strings.ChrW(checked(OriginalKey[6] + 5)));
				stringBuilder.Append(OriginalKey[7]);
				stringBuilder.Append(OriginalKey[8]);
				stringBuilder.Append(Strings.ChrW(checked(OriginalKey[9] - 4)));
				stringBuilder.Append(Strings.ChrW(checked(OriginalKey[10] + 4)));
				stringBuilder.Append(OriginalKey[11]);
				stringBuilder.Append(OriginalKey[12]);
				char chr = OriginalKey[13];
				// Index 13 maps P to 7, Q to 2 and R to 8; any other character appends nothing, so
				// the result is one character shorter.
				switch (chr)
				{
					case 'P':
						{
							stringBuilder.Append('7');
							break;
						}
					case 'Q':
						{
							stringBuilder.Append('2');
							break;
						}
					case 'R':
						{
							stringBuilder.Append('8');
							break;
						}
					default:
						{
							break;
						}
				}
				stringBuilder.Append(OriginalKey[14]);
				str = stringBuilder.ToString();
			}
			catch (Exception exception1)
			{
                ProjectData.SetProjectError(exception1);
                Exception exception = exception1;
				
                Log.WriteDebugEntry(string.Concat("Error encrypting key: ", exception.Message));
                str = null;
                ProjectData.ClearProjectError();
            }
            return str;
		}

		public static string DecryptKey(string EncryptedKey)
		{
			string str;
			try
			{
				StringBuilder stringBuilder = new StringBuilder();
				stringBuilder.Append(checked(Conversions.ToInteger(Conversions.ToString(EncryptedKey[0]) + Conversions.ToString(EncryptedKey[1]) + Conversions.ToString(EncryptedKey[2]) + Conversions.ToString(EncryptedKey[3])) - 21));
				stringBuilder.Append(EncryptedKey[4]);
				stringBuilder.Append(EncryptedKey[5]);
				stringBuilder.Append(Strings.ChrW(checked(EncryptedKey[6] - 5)));
				stringBuilder.Append(EncryptedKey[7]);
				stringBuilder.Append(EncryptedKey[8]);
				stringBuilder.Append(Strings.ChrW(checked(EncryptedKey[9] + 4)));
				stringBuilder.Append(Strings.ChrW(checked(EncryptedKey[10] - 4)));
				stringBuilder.Append(EncryptedKey[11]);
				stringBuilder.Append(EncryptedKey[12]);
				char chr = EncryptedKey[13];
				// Maps 2 to Q, 7 to P and 8 to R, the reverse of EncryptKey; other characters
				// append nothing, so IsValidKey then fails on length.
				switch (chr)
				{
					case '2':
						{
							stringBuilder.Append('Q');
							break;
						}
					case '7':
						{
							stringBuilder.Append('P');
							break;
						}
					case '8':
						{
							stringBuilder.Append('R');
							break;
						}
					default:
						{
							break;
						}
				}
				stringBuilder.Append(EncryptedKey[14]);
				str = stringBuilder.ToString();
			}
			catch (Exception exception1)
			{
                ProjectData.SetProjectError(exception1);
                Exception exception = exception1;
				
                Log.WriteDebugEntry(string.Concat("Error decrypting key: ", exception.Message));
                str = null;
                ProjectData.ClearProjectError();
            }
            return str;
		}

		public static string DecryptString(string EncryptedString)
		{
			// Null or empty input returns the empty string without decryption, matching
			// EncryptString, so an empty value round-trips unchanged.
			if (string.IsNullOrEmpty(EncryptedString))
			{
				return string.Empty;
			}
			else
			{
				// These arguments must match those in EncryptString, or the derived key differs
				// and decryption fails or yields wrong text.
				return Keys.Decrypt(EncryptedString, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", 2, "IV_PLACEHOLDER01", 256);
			}
		}

		public static string EncryptString(string PlainString)
		{
			if (string.IsNullOrEmpty(PlainString))
			{
				return string.Empty;
			}
			else
			{
				return Keys.Encrypt(PlainString, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", 2, "IV_PLACEHOLDER01", 256);
			}
		}

		private static string Encrypt(string plainText, string passPhrase, string saltValue, int passwordIterations, string initVector, int keySize)
		{
			byte[] initVectorBytes = Encoding.ASCII.GetBytes(initVector);
			byte[] saltValueBytes = Encoding.ASCII.GetBytes(saltValue);
			byte[] plainTextBytes = Encoding.UTF8.GetBytes(plainText);
			// keySize is in bits: 256 / 8 gives 32 key bytes, which selects AES-256; the
			// passphrase is stretched with the given salt and iteration count.
			byte[] keyBytes = (new Rfc2898DeriveBytes(passPhrase, saltValueBytes, passwordIterations)).GetBytes(checked((int)Math.Round((double)keySize / 8)));
            ICryptoTransform cryptoTransform = (new AesCryptoServiceProvider()
			{
				Mode = CipherMode.CBC
			}).CreateEncryptor(keyBytes, initVectorBytes);
            using (MemoryStream memoryStream = new MemoryStream())
			{
				using (CryptoStream cryptoStream = new CryptoStream(memoryStream, cryptoTransform, CryptoStreamMode.Write))
				{
					cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length);
					// FlushFinalBlock writes the last padded block; reading memoryStream before it
					// would lose the final bytes of cipher text.
					cryptoStream.FlushFinalBlock();
					byte[] cipherTextBytes = memoryStream.ToArray();
					memoryStream.Close();
					cryptoStream.Close();
					return Convert.ToBase64String(cipherTextBytes);
				}
			}
		}

		private static string Decrypt(string cipherText, string passPhrase, string saltValue, int passwordIterations, string initVector, int keySize)
		{
			byte[] initVectorBytes = Encoding.ASCII.GetBytes(initVector);
			byte[] saltValueBytes = Encoding.ASCII.GetBytes(saltValue);
			// Input that is not valid Base64 throws FormatException here; nothing in this class
			// catches it, so DecryptString callers see it.
			byte[] cipherTextBytes = Convert.FromBase64String(cipherText);
			byte[] keyBytes = (new Rfc2898DeriveBytes(passPhrase, saltValueBytes, passwordIterations)).GetBytes(checked((int)Math.Round((double)keySize / 8)));
			ICryptoTransform cryptoTransform = (new AesCryptoServiceProvider()
			{
				Mode = CipherMode.CBC
			}).CreateDecryptor(keyBytes, initVectorBytes);
			MemoryStream memoryStream = new MemoryStream(cipherTextBytes);
			CryptoStream cryptoStream = new CryptoStream(memoryStream, cryptoTransform, CryptoStreamMode.Read);
			// Padding makes the plain text no longer than the cipher text, so this buffer is large
			// enough; decryptedByteCount trims the unused tail before UTF-8 decoding.
			byte[] plainTextBytes = new byte[checked(cipherTextBytes.Length + 1)];
			int decryptedByteCount = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length);
			memoryStream.Close();
			cryptoStream.Close();
			return Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount);
		}
	}
}
