// Stand-in for the libLAS .NET bindings (LASReader, LASWriter, LASHeader, LASPoint) over the native
// liblas library, the members 029 calls. It reads and writes the point records of ASPRS LAS 1.x
// files: the header is kept as read, and each point keeps its record, of which X, Y and Z are decoded
// with the header's scale factors and offsets.
using System;
using System.IO;

namespace LibLAS
{
    public enum LASReadWriteMode { modeRead, modeWrite, modeAppend }

    public class LASHeader
    {
        internal byte[] Bytes;
        private uint UInt(int at) { return BitConverter.ToUInt32(Bytes, at); }
        internal double Double(int at) { return BitConverter.ToDouble(Bytes, at); }

        public uint DataOffset { get { return UInt(96); } }
        public ushort DataRecordLength { get { return BitConverter.ToUInt16(Bytes, 105); } }
        public uint PointRecordsCount { get { return UInt(107); } }
    }

    public class LASPoint
    {
        internal byte[] Record;
        public double X { get; internal set; }
        public double Y { get; internal set; }
        public double Z { get; internal set; }
    }

    public class LASReader
    {
        private readonly LASHeader _header = new LASHeader();
        private readonly BinaryReader _reader;
        private uint _read;
        private LASPoint _point;

        public LASReader(string fileName)
        {
            _reader = new BinaryReader(File.OpenRead(fileName));
            if (new string(_reader.ReadChars(4)) != "LASF") throw new IOException(fileName + " is not a LAS file");
            _reader.BaseStream.Position = 0;
            _header.Bytes = _reader.ReadBytes(227);
            _reader.BaseStream.Position = 0;
            _header.Bytes = _reader.ReadBytes((int)_header.DataOffset);
        }

        public LASHeader GetHeader() { return _header; }

        public bool GetNextPoint()
        {
            if (_read >= _header.PointRecordsCount) { _reader.Close(); return false; }
            byte[] record = _reader.ReadBytes(_header.DataRecordLength);
            _read++;
            _point = new LASPoint
            {
                Record = record,
                X = BitConverter.ToInt32(record, 0) * _header.Double(131) + _header.Double(155),
                Y = BitConverter.ToInt32(record, 4) * _header.Double(139) + _header.Double(163),
                Z = BitConverter.ToInt32(record, 8) * _header.Double(147) + _header.Double(171)
            };
            return true;
        }

        public LASPoint GetPoint() { return _point; }
    }

    public class LASWriter
    {
        private readonly string _fileName;

        /// <summary>Writes the header; each point is appended as it is written.</summary>
        public LASWriter(string fileName, LASHeader header, LASReadWriteMode mode)
        {
            _fileName = fileName;
            if (mode == LASReadWriteMode.modeWrite) File.WriteAllBytes(fileName, header.Bytes);
        }

        public void WritePoint(LASPoint point)
        {
            using (var stream = new FileStream(_fileName, FileMode.Append))
                stream.Write(point.Record, 0, point.Record.Length);
        }
    }
}
