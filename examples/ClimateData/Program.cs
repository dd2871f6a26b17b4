// Example of 003 ClimateData: asks the NCDC site service for one state's stations (default GA) and
// prints the answer. The service is a local replacement (NcdcServer), at the address in App.config.
using System;
using ClimateData;

class Program
{
    static void Main(string[] args)
    {
        using (new NcdcServer(AppDomain.CurrentDomain.BaseDirectory + "NcdcSites.xml"))
        {
            var ncdc = new NCDCWeather("local", OutputTypes.XML);
            Console.WriteLine(ncdc.SiteRequestByStateAbbreviation(DatasetTypes.DAILY, args.Length > 0 ? args[0] : "GA"));
        }
    }
}
