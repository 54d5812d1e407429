/*
 * Produces and checks salted SHA-1 hashes held as base64 strings. Hash appends the salt to the
 * UTF-8 text, hashes the result, and returns the 20-byte digest followed by the salt. VerifyHash
 * splits a stored value back into digest and salt and hashes the candidate text again with that
 * same salt. It then compares the two base64 strings through a loop that does not stop at the
 * first mismatch. The remaining static members are thin wrappers that take object arguments and
 * cast them to the types they use.
 */
using System;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;
using System.Text;

namespace SharePodLib.Hashing
{
    class HashHelper
    {
        /// <summary>
        /// Generates a salted SHA-1 hash of the given text
        /// </summary>
        /// <param name="text">The text to be hashed</param>
        /// <param name="salt">The salt of the hashing</param>
        /// <returns>Hashed text</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static String Hash(string text, byte[] salt)
        {
            int noMinSaltLength = 4;
            int noMaxSaltLength = 8;

            //Random number generator
            Random random = new Random();

            //If there's no salt add one
            if (salt == null)
            {
                // Random.Next excludes its upper bound, so a generated salt is 4 to 7 bytes long.
                int saltLength = random.Next(noMinSaltLength, noMaxSaltLength);
                salt = new byte[saltLength];
                RNGCryptoServiceProvider rngCsp = new RNGCryptoServiceProvider();

                //Generate the salt
                rngCsp.GetNonZeroBytes(salt);
            }

            //Convert plain type to byte array
            byte[] plainText = Encoding.UTF8.GetBytes(text);

            //Allocate array
            byte[] plainTextWithSaltBytes = new byte[plainText.Length + salt.Length];

            //Copy text in
            for (int i = 0; i < plainText.Length; i++)
                plainTextWithSaltBytes[i] = plainText[i];

            //Copy salt in
            for (int i = 0; i < salt.Length; i++)
                plainTextWithSaltBytes[plainText.Length + i] = salt[i];

            //Hash the byte array
            HashAlgorithm hash = new SHA1Managed();
            // SHA-1 always gives 20 bytes, which is the fixed split point VerifyHash uses.
            byte[] hashBytes = hash.ComputeHash(plainTextWithSaltBytes);

            // With a 6-byte salt the output is 26 bytes, and its base64 form has 36 characters.
            byte[] hashWithSaltBytes = new byte[hashBytes.Length + salt.Length];
            for (int i = 0; i < hashBytes.Length; i++)
                hashWithSaltBytes[i] = hashBytes[i];
            for (int i = 0; i < salt.Length; i++)
                hashWithSaltBytes[hashBytes.Length + i] = salt[i];

            //Return the string format
            return Convert.ToBase64String(hashWithSaltBytes);
        }

        /// <summary>
        /// Verifies an input against the hashed value
        /// </summary>
        /// <param name="text">The text to be verified</param>
        /// <param name="hashText">The hashed value in base64</param>
        /// <returns>If they are the same</returns>

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool VerifyHash(string text, string hashText)
        {
            //If there's nothing to input, return false
            if (text == "")
                return false;

            //If no hash, return false
            if (hashText == "")
                return false;

            // A null hashText makes FromBase64String throw ArgumentNullException; the catch below
            // turns that into false, as it does for malformed base64.
            byte[] hashWithSaltBytes;

            //Get the byte format
            try
            {
                hashWithSaltBytes = Convert.FromBase64String(hashText);
            }
            catch (Exception)
            {
                return false;
            }

            // 160 bits divided by 8 gives the 20-byte SHA-1 digest length.
            int hashLength = 160 / 8;

            // A value of exactly 20 bytes passes this check and yields an empty salt, which is not
            // null, so Hash uses no salt instead of making a new one.
            if (hashWithSaltBytes.Length < hashLength)
                return false;

            //Get the salt
            byte[] salt = new byte[hashWithSaltBytes.Length - hashLength];
            for (int i = 0; i < salt.Length; i++)
                salt[i] = hashWithSaltBytes[hashLength + i];

            // With the recovered salt, the new value has the same layout as a stored hash, so
            // matching text gives an identical base64 string.
            var newHash = Hash(text, salt);

            return FixedTimeEquals(hashText, newHash);
        }

        /// <summary>
        /// Returns true when both arguments are null, and false when only one is null.
        /// </summary>
        private static bool FixedTimeEquals(string left, string right)
        {
            if (left == null || right == null)
                return left == right;

            // Putting the length difference into diff makes strings of different lengths fail even
            // when one is a prefix of the other.
            int diff = left.Length ^ right.Length;
            int length = Math.Min(left.Length, right.Length);
            // Every character pair up to the shorter length is checked without an early exit, so
            // run time depends on length and not on where the first difference lies.
            for (int i = 0; i < length; i++)
                diff |= left[i] ^ right[i];

            return diff == 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int NextRandom(object random, int minValue, int maxValue)
        {
            // The maxValue bound is exclusive, just as in the salt length choice inside Hash.
            return ((Random)random).Next(minValue, maxValue);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void FillNonZeroBytes(object generator, object buffer)
        {
            ((RandomNumberGenerator)generator).GetNonZeroBytes((byte[])buffer);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetUtf8Encoding()
        {
            // Returns the shared UTF-8 instance, the same encoding Hash uses for the text.
            return Encoding.UTF8;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object EncodeString(object encoding, object text)
        {
            return ((Encoding)encoding).GetBytes((string)text);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ComputeHashBytes(object algorithm, object buffer)
        {
            return ((HashAlgorithm)algorithm).ComputeHash((byte[])buffer);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ToBase64String(object buffer)
        {
            return Convert.ToBase64String((byte[])buffer);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool StringEquals(object left, object right)
        {
            // Uses ordinal string equality, which returns at the first difference, unlike
            // FixedTimeEquals.
            return (string)left == (string)right;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FromBase64String(object text)
        {
            return Convert.FromBase64String((string)text);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object HashBoxed(object text, object salt)
        {
            // Passing a null salt makes Hash generate a new random salt.
            return Hash((string)text, (byte[])salt);
        }
    }
}
