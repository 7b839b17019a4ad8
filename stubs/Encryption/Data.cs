// Stand-in for the Encryption library (not served here): the bytes a cipher works on.
using System.Text;

namespace Encryption
{
    public class Data
    {
        public Data(byte[] bytes) { Bytes = bytes; }
        public Data(string text) { Bytes = Encoding.UTF8.GetBytes(text ?? ""); }
        public byte[] Bytes { get; private set; }
        public string Text { get { return Encoding.UTF8.GetString(Bytes); } }
    }
}
