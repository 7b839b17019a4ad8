/*
 * Builds a random password from a cryptographic RNG, with digits, upper and lower case letters,
 * and a fixed set of punctuation. Generate first maps each random byte to a character. If fewer
 * punctuation characters came out than requested, it then replaces randomly chosen letters or
 * digits with random punctuation. NextInt supplies unbiased random indexes for that second step.
 */
using System;
using System.Security.Cryptography;

namespace Garrofen.Business.Helpers
{
    public static class Password
    {
        /// <summary>
        /// 25 characters, which fill positions 62 to 86 of the 87-value mapping below.
        /// </summary>
        private static readonly char[] Punctuations = "!@#$%^&*()_-+=[{]};:>|./?".ToCharArray();

        public static string Generate(int length, int numberOfNonAlphanumericCharacters)
        {
            // length must be from 1 to 128. The punctuation count must be from 0 to length.
            if (length < 1 || length > 128)
            {
                throw new ArgumentException("length");
            }

            if (numberOfNonAlphanumericCharacters > length || numberOfNonAlphanumericCharacters < 0)
            {
                throw new ArgumentException("numberOfNonAlphanumericCharacters");
            }
            
            using (var rng = RandomNumberGenerator.Create())
            {
                var byteBuffer = new byte[length];

                rng.GetBytes(byteBuffer);

                var count = 0;
                var characterBuffer = new char[length];

                for (var iter = 0; iter < length; iter++)
                {
                    // Values 0 to 9 become digits, 10 to 35 upper case, 36 to 61 lower case, and
                    // 62 to 86 punctuation. Example: byte 200 gives 26, which is 'Q'. Byte 70
                    // gives 70, which is Punctuations[8], '('.
                    var i = byteBuffer[iter] % 87;

                    if (i < 10)
                    {
                        characterBuffer[iter] = (char)('0' + i);
                    }
                    else if (i < 36)
                    {
                        characterBuffer[iter] = (char)('A' + i - 10);
                    }
                    else if (i < 62)
                    {
                        characterBuffer[iter] = (char)('a' + i - 36);
                    }
                    else
                    {
                        characterBuffer[iter] = Punctuations[i - 62];
                        count++;
                    }
                }

                if (count >= numberOfNonAlphanumericCharacters)
                {
                    return new string(characterBuffer);
                }
                
                int j;
                
                // Each pass turns one letter or digit into punctuation. There are length - count
                // of them, at least as many as are needed, so the inner search always ends.
                for (j = 0; j < numberOfNonAlphanumericCharacters - count; j++)
                {
                    int k;
                    
                    for (; ; )
                    {
                        k = NextInt(rng, length);
                        
                        if (char.IsLetterOrDigit(characterBuffer[k]))
                        {
                            break;
                        }
                    }

                    characterBuffer[k] = Punctuations[NextInt(rng, Punctuations.Length)];
                }
                
                return new string(characterBuffer);
            }
        }

        /// <summary>
        /// Returns a uniform value in [0, maxExclusive) by rejecting draws at or above the largest
        /// multiple of maxExclusive. Example: for 25 the limit is 4294967275, so only the top 20
        /// values are drawn again.
        /// </summary>
        private static int NextInt(RandomNumberGenerator rng, int maxExclusive)
        {
            var buffer = new byte[4];
            uint limit = uint.MaxValue - uint.MaxValue % (uint)maxExclusive;
            uint value;
            do
            {
                rng.GetBytes(buffer);
                value = BitConverter.ToUInt32(buffer, 0);
            }
            while (value >= limit);
            return (int)(value % (uint)maxExclusive);
        }
    }
}
