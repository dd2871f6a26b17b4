// Example of 028 VBTools: reads a beach-model file (default beach.xml beside the program), prints its
// settings, sets the second marker and the modeled data file, and writes it to beach-out.xml.
using System;
using System.IO;
using System.Xml;
using VBTools;

class Program
{
    static void Main(string[] args)
    {
        string dir = AppDomain.CurrentDomain.BaseDirectory;
        var doc = new XmlDocument();
        // A path in the first argument replaces the default beach.xml beside the program; the
        // document is edited in memory through this navigator and only reaches disk when it is
        // saved below.
        doc.Load(args.Length > 0 ? args[0] : Path.Combine(dir, "beach.xml"));
        var nav = doc.CreateNavigator();
        // The second marker and the modeled data file name are changed before the save, so the
        // printout below shows these two values as written, while every other setting comes from
        // the input file unchanged.
        XmlUtils.setMarker2(nav, new PointGeo { Latitude = 41.4921, Longitude = -81.7380 });
        XmlUtils.setModeledDataFileName(nav, "edgewater_modeled.xml");
        string output = Path.Combine(dir, "beach-out.xml");
        doc.Save(output);

        // The saved file is loaded again into a new document and every value below is read from
        // it, so the printout shows what beach-out.xml holds rather than the edited document still
        // in memory.
        var back = new XmlDocument();
        back.Load(output);
        nav = back.CreateNavigator();
        PointGeo site = XmlUtils.getSitelocation(nav), m1 = XmlUtils.getMarker1(nav), m2 = XmlUtils.getMarker2(nav);
        Console.WriteLine("Project:     " + XmlUtils.getProjectname(nav));
        Console.WriteLine("Beach:       " + XmlUtils.getBeachname(nav) + ", orientation " + XmlUtils.getBeachorientation(nav));
        Console.WriteLine("Site:        " + site.Latitude + ", " + site.Longitude);
        Console.WriteLine("Marker 1:    " + m1.Latitude + ", " + m1.Longitude);
        Console.WriteLine("Marker 2:    " + m2.Latitude + ", " + m2.Longitude);
        // Only whether a water mark is present is printed: a null result prints (none) and any
        // other result prints set.
        Console.WriteLine("Water mark:  " + (XmlUtils.getWatermarker(nav) == null ? "(none)" : "set"));
        Console.WriteLine("Raw data:    " + XmlUtils.getRawDataFileName(nav));
        Console.WriteLine("Modeled:     " + XmlUtils.getModeledDataFileName(nav));
        Console.WriteLine("Written to " + output);
    }
}
