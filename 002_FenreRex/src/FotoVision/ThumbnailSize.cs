/*
 * Holds one constant giving the large thumbnail size, 120.
 */
using System.Security.Cryptography;
using CrystalDecisions.CrystalReports.Engine;
namespace FotoVision
{
    public class ThumbnailSize
    {
        public const int Large = 120;
    }
}
