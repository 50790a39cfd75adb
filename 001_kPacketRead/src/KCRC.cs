/*
 * Computes a 16-bit table-driven CRC that processes the most significant bit first. The
 * constructor builds a 256-entry lookup table from the polynomial and sets the running value to
 * the initial value. ComputeChecksum starts again from the initial value on every call and also
 * prints the input size. ComputeFileChecksum keeps adding to the running file_crc across calls
 * until initCrc resets it, so feeding a file in chunks gives the same result as one pass over all
 * of its bytes.
 */
using System;

namespace kPacketRead
{
    public class KCRC
    {
        /// <summary>
        /// Running CRC kept between ComputeFileChecksum calls; initCrc and the constructor set it
        /// back to initialValue.
        /// </summary>
        private ushort file_crc;
        private readonly ushort initialValue;
        private readonly ushort poly = 0x1021;
        private readonly ushort[] crc_table = new ushort[256];

        public KCRC(int initValue)
        {
            this.initialValue = (ushort)initValue;
            //init crc_table
            for (int i = 0; i < 256; i++)
            {
                ushort x = 0;
                // The table index goes into the top 8 bits and the register starts at zero, so
                // each entry is the CRC of that single byte: entry 0 stays 0.
                ushort xor = (ushort)(((ushort)i) << 8);
                for (int y = 0; y < 8; y++)
                {
                    if (((x ^ xor) & (0x8000)) != 0)
                    {
                        x = (ushort)((x << 1) ^ poly);
                    }
                    else
                    {
                        x = (ushort)(x << 1);
                    }
                    xor = (ushort)(xor << 1);
                }
                crc_table[i] = x;
            }
            this.file_crc = this.initialValue;
        }

        public void initCrc()
        {
            this.file_crc = this.initialValue;
        }

        public Int32 ComputeChecksum(Byte[] bytes)
        {
            long i;
            ushort tem;

            ushort crc = this.initialValue;

            for (i = 0; i < bytes.Length; ++i)
            {
                tem = (ushort)(((crc >> 8)) ^ (0xff & bytes[i]));
                crc = (ushort)((crc << 8) ^ crc_table[(int)tem]);
            }
            
            // Integer division, so 1500 bytes prints "1Kb OK" and anything under 1024 bytes prints
            // "0Kb OK".
            Console.WriteLine(" " + (bytes.Length / 1024) + "Kb OK");
            return crc;
        }

        public UInt16 ComputeFileChecksum(Byte[] bytes)
        {

            for (int i = 0; i < bytes.Length; i++)
            {
                // Same per-byte step as ComputeChecksum, but it updates the field so the value
                // carries into the next call.
                file_crc = (ushort)((file_crc << 8)
                        ^ crc_table[((file_crc >> 8) ^ (0xff & bytes[i]))]);
            }
            return file_crc;

        }
    }

}
