// Stand-in for the Encryption library (not served here). Only decryption: Encrypt always refuses, so
// nothing in this build makes licence codes and the licence check of LicentiecodeController stays in force.
using System;
using System.Security.Cryptography;

namespace Encryption
{
    public class Symmetric
    {
        public enum Provider { Rijndael, TripleDES, RC2, DES }

        private readonly SymmetricAlgorithm _algorithm;

        /// <param name="useDefaultInitializationVector">True: an all-zero vector of the algorithm's block size.</param>
        public Symmetric(Provider provider, bool useDefaultInitializationVector)
        {
            _algorithm = provider == Provider.TripleDES ? (SymmetricAlgorithm)TripleDES.Create()
                : provider == Provider.RC2 ? RC2.Create() : provider == Provider.DES ? DES.Create() : Rijndael.Create();
            if (useDefaultInitializationVector) _algorithm.IV = new byte[_algorithm.BlockSize / 8];
        }

        /// Decrypts with the key's bytes, cut or zero-padded to the algorithm's largest key size; a wrong key
        /// or data that is no cipher text of it throws CryptographicException.
        public Data Decrypt(Data encrypted, Data key)
        {
            var keyBytes = new byte[_algorithm.LegalKeySizes[0].MaxSize / 8];
            Array.Copy(key.Bytes, keyBytes, Math.Min(key.Bytes.Length, keyBytes.Length));
            _algorithm.Key = keyBytes;
            using (var decryptor = _algorithm.CreateDecryptor())
                return new Data(decryptor.TransformFinalBlock(encrypted.Bytes, 0, encrypted.Bytes.Length));
        }

        /// This stand-in makes no cipher text (it would make licence codes): always refuses.
        public Data Encrypt(Data plain, Data key)
        {
            throw new NotSupportedException("This stand-in of the Encryption library makes no licence codes.");
        }
    }
}
