// Example of 024 VBD4EM: lists the NCDC cooperative stations inside a box over Georgia and South
// Carolina. The states in the box come from SupportFiles\GIS\states.shp; the NCDC service is a local
// replacement (NcdcServer), at the address in App.config.
using System;
using VBD4EM;

class Program
{
    static void Main()
    {
        using (new NcdcServer(AppDomain.CurrentDomain.BaseDirectory + "NcdcSites.xml"))
        {
            foreach (StationInfo s in new D4EMData(-84.5, 33.0, -80.5, 34.5, "local").NCDCStations())
                Console.WriteLine("{0}  {1,-20} {2,7} {3,8}", s.ID, s.Name, s.Latitude, s.Longitude);
        }
    }
}
