// Part of the SQL Server stand-in: TDS data types (TYPE_INFO) and values, read from requests and
// written into replies.
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

/// <summary>
/// Reads and writes TDS type descriptions and values. Read and Write handle the TYPE_INFO header,
/// with the type code deciding how many length bytes and whether a collation follow. ReadValue and
/// WriteValue handle one value of that type, with its length prefix or PLP chunks and its NULL
/// marker. Values come out as .NET ints, longs, doubles, decimals, strings, byte arrays, DateTimes
/// and Guids.
/// </summary>
sealed class TypeInfo
{
    public const byte INT1 = 0x30, BIT = 0x32, INT2 = 0x34, INT4 = 0x38, INT8 = 0x7F, FLT4 = 0x3B, FLT8 = 0x3E,
        DATETIME = 0x3D, DATETIM4 = 0x3A, MONEY = 0x3C, MONEY4 = 0x7A, NULLTYPE = 0x1F,
        GUID = 0x24, INTN = 0x26, BITN = 0x68, FLTN = 0x6D, MONEYN = 0x6E, DATETIMN = 0x6F,
        DECIMALN = 0x6A, NUMERICN = 0x6C, DATEN = 0x28, TIMEN = 0x29, DATETIME2N = 0x2A, DATETIMEOFFSETN = 0x2B,
        BIGVARBINARY = 0xA5, BIGVARCHAR = 0xA7, BIGBINARY = 0xAD, BIGCHAR = 0xAF, NVARCHAR = 0xE7, NCHAR = 0xEF,
        TEXT = 0x23, NTEXT = 0x63, IMAGE = 0x22;

    // SQL_Latin1_General_CP1_CI_AS: the collation of every character column and parameter.
    public static readonly byte[] DefaultCollation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    /// <summary>
    /// Character data goes through .NET's ISO-8859-1 encoding, whereas SQL Server reads
    /// SQL_Latin1_General_CP1_CI_AS text as code page 1252, so bytes 0x80 to 0x9F give other
    /// characters here.
    /// </summary>
    static readonly Encoding Latin1 = Encoding.Latin1;

    public byte Type;
    public int MaxLength;
    public byte Precision, Scale;
    public byte[] Collation;

    public bool IsPlp => MaxLength == 0xFFFF && (Type == NVARCHAR || Type == BIGVARCHAR || Type == BIGVARBINARY);
    bool IsUShortLength => Type is BIGVARBINARY or BIGVARCHAR or BIGBINARY or BIGCHAR or NVARCHAR or NCHAR;
    bool IsLong => Type is TEXT or NTEXT or IMAGE;
    bool HasCollation => Type is BIGVARCHAR or BIGCHAR or NVARCHAR or NCHAR or TEXT or NTEXT;

    public static TypeInfo Of(byte type, int maxLength = 0) => new TypeInfo { Type = type, MaxLength = maxLength };

    static int FixedLength(byte type) => type switch
    {
        INT1 or BIT => 1, INT2 => 2, INT4 or FLT4 or DATETIM4 or MONEY4 => 4,
        INT8 or FLT8 or DATETIME or MONEY => 8, NULLTYPE => 0, _ => -1,
    };

    public static TypeInfo Read(BinaryReader r)
    {
        var t = new TypeInfo { Type = r.ReadByte() };
        if (FixedLength(t.Type) >= 0) { t.MaxLength = FixedLength(t.Type); return t; }
        switch (t.Type)
        {
            case DATEN: t.MaxLength = 3; break;
            case TIMEN: case DATETIME2N: case DATETIMEOFFSETN: t.Scale = r.ReadByte(); break;
            case DECIMALN: case NUMERICN: t.MaxLength = r.ReadByte(); t.Precision = r.ReadByte(); t.Scale = r.ReadByte(); break;
            default:
                if (t.IsUShortLength) t.MaxLength = r.ReadUInt16();
                else if (t.IsLong) t.MaxLength = r.ReadInt32();
                else t.MaxLength = r.ReadByte();
                break;
        }
        if (t.HasCollation) t.Collation = r.ReadBytes(5);
        return t;
    }

    public void Write(BinaryWriter w)
    {
        w.Write(Type);
        if (FixedLength(Type) >= 0) return;
        switch (Type)
        {
            case DATEN: break;
            case TIMEN: case DATETIME2N: case DATETIMEOFFSETN: w.Write(Scale); break;
            case DECIMALN: case NUMERICN: w.Write((byte)MaxLength); w.Write(Precision); w.Write(Scale); break;
            default:
                if (IsUShortLength) w.Write((ushort)MaxLength);
                else if (IsLong) w.Write(MaxLength);
                else w.Write((byte)MaxLength);
                break;
        }
        if (HasCollation) w.Write(Collation ?? DefaultCollation);
    }

    public object ReadValue(BinaryReader r)
    {
        int fixedLength = FixedLength(Type);
        if (fixedLength >= 0) return Decode(r, fixedLength);
        if (IsPlp)
        {
            ulong total = r.ReadUInt64();
            if (total == ulong.MaxValue) return null;
            var data = new MemoryStream();
            for (uint chunk = r.ReadUInt32(); chunk != 0; chunk = r.ReadUInt32()) data.Write(r.ReadBytes((int)chunk));
            return DecodeBytes(data.ToArray());
        }
        if (IsUShortLength)
        {
            ushort n = r.ReadUInt16();
            return n == 0xFFFF ? null : DecodeBytes(r.ReadBytes(n));
        }
        if (IsLong)
        {
            int n = r.ReadInt32();
            return n == -1 ? null : DecodeBytes(r.ReadBytes(n));
        }
        int len = r.ReadByte();
        return len == 0 ? null : Decode(r, len);
    }

    object DecodeBytes(byte[] b) => Type switch
    {
        NVARCHAR or NCHAR or NTEXT => Encoding.Unicode.GetString(b),
        BIGVARCHAR or BIGCHAR or TEXT => Latin1.GetString(b),
        _ => b,
    };

    object Decode(BinaryReader r, int len)
    {
        switch (Type)
        {
            case INT1: case INT2: case INT4: case INT8: case INTN:
                return len switch { 1 => (object)(int)r.ReadByte(), 2 => (int)r.ReadInt16(), 4 => r.ReadInt32(), _ => r.ReadInt64() };
            case BIT: case BITN: return r.ReadByte() != 0;
            case FLT4: case FLT8: case FLTN: return len == 4 ? (double)r.ReadSingle() : r.ReadDouble();
            case MONEY: case MONEY4: case MONEYN:
                if (len == 4) return r.ReadInt32() / 10000m;
                long hi = r.ReadInt32(); uint lo = r.ReadUInt32();
                return ((hi << 32) | lo) / 10000m;
            case DATETIME: case DATETIM4: case DATETIMN:
                if (len == 4) return new DateTime(1900, 1, 1).AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16());
                int days = r.ReadInt32(); uint ticks = r.ReadUInt32();
                return new DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(ticks * 10 / 3.0));
            case GUID: return new Guid(r.ReadBytes(16));
            case DECIMALN: case NUMERICN:
            {
                bool positive = r.ReadByte() == 1;
                var magnitude = new BigInteger(r.ReadBytes(len - 1), isUnsigned: true);
                decimal value = (decimal)magnitude / (decimal)BigInteger.Pow(10, Scale);
                return positive ? value : -value;
            }
            case DATEN: return DateFrom(r);
            case DATETIME2N:
            {
                TimeSpan time = TimeFrom(r, len - 3);
                return DateFrom(r).Add(time);
            }
            case TIMEN: return TimeFrom(r, len);
            default: return r.ReadBytes(len);
        }
    }

    static DateTime DateFrom(BinaryReader r)
    {
        byte[] b = r.ReadBytes(3);
        return new DateTime(1, 1, 1).AddDays(b[0] | b[1] << 8 | b[2] << 16);
    }

    TimeSpan TimeFrom(BinaryReader r, int len)
    {
        byte[] b = r.ReadBytes(len);
        ulong v = 0;
        for (int i = b.Length - 1; i >= 0; i--) v = v << 8 | b[i];
        return TimeSpan.FromTicks((long)(v * (ulong)Math.Pow(10, 7 - Scale)));
    }

    // Writes a value of this type; null is written as this type's NULL.
    public void WriteValue(BinaryWriter w, object v)
    {
        if (v is DBNull) v = null;
        if (IsPlp)
        {
            if (v == null) { w.Write(ulong.MaxValue); return; }
            byte[] data = EncodeBytes(v);
            w.Write((ulong)data.Length);
            if (data.Length > 0) { w.Write(data.Length); w.Write(data); }
            w.Write(0);
            return;
        }
        if (IsUShortLength)
        {
            if (v == null) { w.Write((ushort)0xFFFF); return; }
            byte[] data = EncodeBytes(v);
            w.Write((ushort)data.Length); w.Write(data);
            return;
        }
        if (IsLong)
        {
            if (v == null) { w.Write(-1); return; }
            byte[] data = EncodeBytes(v);
            w.Write(data.Length); w.Write(data);
            return;
        }
        int fixedLength = FixedLength(Type);
        if (v == null)
        {
            if (fixedLength >= 0) throw new InvalidOperationException("NULL in a column of a fixed-length type");
            w.Write((byte)0);
            return;
        }
        int len = fixedLength >= 0 ? fixedLength : Type is DECIMALN or NUMERICN ? 17 : MaxLength;
        if (fixedLength < 0) w.Write((byte)len);
        switch (Type)
        {
            case INT1: case INT2: case INT4: case INT8: case INTN:
                long n = Convert.ToInt64(v is bool bv ? (bv ? 1 : 0) : v);
                if (len == 1) w.Write((byte)n); else if (len == 2) w.Write((short)n); else if (len == 4) w.Write(checked((int)n)); else w.Write(n);
                break;
            case BIT: case BITN: w.Write((byte)(Convert.ToBoolean(v is string s ? s.Trim() != "0" && !s.Trim().Equals("false", StringComparison.OrdinalIgnoreCase) : v) ? 1 : 0)); break;
            case FLT4: case FLT8: case FLTN:
                if (len == 4) w.Write(Convert.ToSingle(v)); else w.Write(Convert.ToDouble(v));
                break;
            case MONEY: case MONEY4: case MONEYN:
                long money = (long)Math.Round(Convert.ToDecimal(v) * 10000m);
                if (len == 4) w.Write((int)money); else { w.Write((int)(money >> 32)); w.Write((uint)money); }
                break;
            case DATETIME: case DATETIMN:
            {
                DateTime d = Convert.ToDateTime(v);
                w.Write((d.Date - new DateTime(1900, 1, 1)).Days);
                w.Write((uint)Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3));
                break;
            }
            case DECIMALN: case NUMERICN:
            {
                decimal d = Math.Round(Convert.ToDecimal(v), Scale);
                w.Write((byte)(d < 0 ? 0 : 1));
                var scaled = new BigInteger(Math.Abs(d) * (decimal)BigInteger.Pow(10, Scale));
                byte[] mag = scaled.ToByteArray(isUnsigned: true);
                w.Write(mag); w.Write(new byte[16 - mag.Length]);
                break;
            }
            case GUID: w.Write(((Guid)v).ToByteArray()); break;
            // Writing a DATETIM4, DATEN, TIMEN, DATETIME2N or DATETIMEOFFSETN value throws here,
            // although SQL Server sends all of these types.
            default: throw new NotSupportedException("type 0x" + Type.ToString("X2"));
        }
    }

    byte[] EncodeBytes(object v) => v switch
    {
        byte[] b => b,
        _ when Type is NVARCHAR or NCHAR or NTEXT => Encoding.Unicode.GetBytes(Text(v)),
        _ => Latin1.GetBytes(Text(v)),
    };

    static string Text(object v) => v switch
    {
        DateTime d => d.ToString("yyyy-MM-dd HH:mm:ss"),
        bool b => b ? "1" : "0",
        IFormattable f => f.ToString(null, System.Globalization.CultureInfo.InvariantCulture),
        _ => v.ToString(),
    };
}
