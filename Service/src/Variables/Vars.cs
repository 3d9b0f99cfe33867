using Newtonsoft.Json.Linq;
using System.Collections.Generic;
using System.Text;

namespace Service.Variables
{
    public class Vars
    {
        public static Vars Service = new Vars();
        // The user's records as the server last sent them.
        private List<object> records = new List<object>();

        public void FillRecords(List<object> data)
        {
            records = data;
        }

        // One line a record, in the order received: each field as name=value.
        public string RecordsDisplay()
        {
            StringBuilder display = new StringBuilder();
            foreach (JObject record in records)
            {
                List<string> fields = new List<string>();
                foreach (JProperty field in record.Properties())
                {
                    fields.Add(field.Name + "=" + field.Value);
                }
                display.AppendLine(string.Join(", ", fields));
            }
            return display.ToString();
        }
    }
}
