using System.IO;

namespace ComponentSpace.Proxy
{
	/// <summary>
	/// Bits conversion utility class.
	/// </summary>
	internal class Bits
	{
		public static int To16(int valueToConvert)
		{
			// Keeps the low 16 bits, so 0x12345 becomes 0x2345; higher bits are dropped without an
			// error.
			return valueToConvert & 0xffff;
		}

		// Write a 16-bit value to the binary writer.
		public static void Write16(BinaryWriter binaryWriter, int valueToWrite)
		{
			// Writes big-endian (network order), high byte first: 1080 (0x0438) is written as 0x04
			// then 0x38.
			binaryWriter.Write((byte)((valueToWrite >> 8) & 0xff));
			binaryWriter.Write((byte)(valueToWrite & 0xff));
		}

		// Write a 32-bit value to the binary writer.
		public static void Write32(BinaryWriter binaryWriter, int valueToWrite)
		{
			// Big-endian as well: 0x0A000001 is written as 0A 00 00 01.
			binaryWriter.Write((byte)((valueToWrite >> 24) & 0xff));
			binaryWriter.Write((byte)((valueToWrite >> 16) & 0xff));
			binaryWriter.Write((byte)((valueToWrite >> 8) & 0xff));
			binaryWriter.Write((byte)(valueToWrite & 0xff));
		}

		// Read a 16-bit value from the binary reader.
		public static int Read16(BinaryReader binaryReader)
		{
			// The mask binds after the addition, so bytes 0x04, 0x38 give 0x0438 = 1080.
			return (binaryReader.ReadByte() << 8) + binaryReader.ReadByte() & 0xffff;
		}

		// Read a 32-bit value from the binary reader.
		public static long Read32(BinaryReader binaryReader)
		{
			// Result is a long so that values with the top bit set stay positive after masking.
			return (binaryReader.ReadByte() << 24) +
				(binaryReader.ReadByte() << 16) +
				(binaryReader.ReadByte() << 8) +
				(binaryReader.ReadByte()) & 0xffffffff;
		}
	}
}
