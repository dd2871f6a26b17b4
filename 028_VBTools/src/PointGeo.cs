namespace VBTools
{
    /// <summary>
    /// A site or marker location in decimal degrees, as XmlUtils reads and writes it.
    /// </summary>
    public class PointGeo
    {
        public double Latitude { get; set; }
        public double Longitude { get; set; }
    }
}
