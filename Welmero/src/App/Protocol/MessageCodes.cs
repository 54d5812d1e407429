/*
 * Holds integer codes whose names repeat their values, in clusters 0 to 29, 50 to 53, 100, 200 to
 * 206 and 300 to 306. Because they are const, each value is copied into calling code at compile
 * time, so changing one means rebuilding that code.
 */
using System.Windows.Forms;

namespace App.Protocol
{
    static class MessageCodes
    {
        /// <summary>
        /// Some numbers in this cluster have no constant: 7, 9 to 11, 13, 18 to 21 and 24 to 26.
        /// </summary>
        public const int Value0 = 0;
        public const int Value1 = 1;
        public const int Value2 = 2;
        public const int Value3 = 3;
        public const int Value4 = 4;
        public const int Value5 = 5;
        public const int Value6 = 6;
        public const int Value8 = 8;
        public const int Value12 = 12;
        public const int Value14 = 14;
        public const int Value15 = 15;
        public const int Value16 = 16;
        public const int Value17 = 17;
        public const int Value22 = 22;
        public const int Value23 = 23;
        public const int Value27 = 27;
        public const int Value28 = 28;
        public const int Value29 = 29;
        public const int Value50 = 50;
        public const int Value51 = 51;
        public const int Value52 = 52;
        public const int Value53 = 53;
        /// <summary>
        /// Value100 stands alone between the 50s and the 200s.
        /// </summary>
        public const int Value100 = 100;
        public const int Value200 = 200;
        public const int Value201 = 201;
        public const int Value202 = 202;
        public const int Value203 = 203;
        public const int Value204 = 204;
        public const int Value205 = 205;
        public const int Value206 = 206;
        public const int Value300 = 300;
        public const int Value301 = 301;
        public const int Value302 = 302;
        public const int Value303 = 303;
        public const int Value304 = 304;
        public const int Value305 = 305;
        public const int Value306 = 306;
    }
}
