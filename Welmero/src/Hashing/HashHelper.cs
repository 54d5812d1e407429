using System;
using System.Security.Cryptography;
using System.Text;
using System.Runtime.CompilerServices;

namespace Hashing
{
    /// <summary>
    /// Quick password protection implementation
    /// </summary>
    internal class HashHelper
    {
        #region Methods
        /// <summary>
        /// Hash a string together with a salt. Return the base64 text of hash and salt
        /// </summary>
        /// <param name="clearText">clearText to be hashed</param>
        /// <param name="Key">Salt; a random one is generated when null</param>
        /// <returns>base64 text of hash and salt</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static string ComputeSaltedHash(string clearText, byte[] Key)
        {
            if (Key == null)
            {
                int size = 4;
                // generate salt
                Random rand = new Random();
                int nSize = rand.Next(size, 8);
                Key = new byte[nSize];

                RNGCryptoServiceProvider rng = new RNGCryptoServiceProvider();
                rng.GetNonZeroBytes(Key);
            }
            byte[] clearBytes = System.Text.Encoding.UTF8.GetBytes(clearText);
            byte[] combined_data = new byte[clearBytes.Length + Key.Length];
            for (int number = 0; number < clearBytes.Length; number++)
            {
                combined_data[number] = clearBytes[number];
            }
            int x = 0;
            while (x < Key.Length)
            {
                combined_data[clearBytes.Length + x] = Key[x];
                x = x + 1;
            }
            HashAlgorithm hash = new SHA1Managed();
            byte[] hashBytes = hash.ComputeHash(combined_data);
            int count;
            byte[] bytesSalt = new byte[hashBytes.Length + Key.Length];
            count = 0;
            while (count < hashBytes.Length)
            {
                bytesSalt[count] = hashBytes[count];
                count = count + 1;
            }
            int y;
            y = 0;
            while (y < Key.Length)
            {
                bytesSalt[hashBytes.Length + y] = Key[y];
                y = y + 1;
            }
            string info = Convert.ToBase64String(bytesSalt);
            return info;
        }
        #endregion
        /// <summary>
        /// Compare a plain string with a hashed base64 string
        /// </summary>
        /// <param name="plainStr">Plain text string. e.g. "password"</param>
        /// <param name="b64Str">Hashed string to be compared with. i.e. Database</param>
        /// <returns>True if equal, false if not</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool VerifySaltedHash(string plainStr, string b64Str)
        {
            if (plainStr == "")
                return false;
            
            if (b64Str == "")
                return false;

            byte[] bSalt = null;
            try
            {
                bSalt = System.Convert.FromBase64String(b64Str);
            }
            catch (Exception) { return false; }
            int nSaltSize = 160 / 8;
            if (bSalt.Length >= nSaltSize)
            {
                byte[] bHashSalt = new byte[bSalt.Length - nSaltSize];
                for (int i = 0; i < bHashSalt.Length; i++)
                {
                    bHashSalt[i] = bSalt[nSaltSize + i];
                }
                string sHashStr = ComputeSaltedHash(plainStr, bHashSalt);
                return (b64Str == sHashStr);
            }
            return false;
        }
    }
}
