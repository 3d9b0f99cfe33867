/*
 * Posts the given standards text to the v2/std_match endpoint and returns the IDictionary that
 * HttpRequest.SendPostRequest gives back.
 */
using DAO;
using System.Collections;
using System.Collections.Generic;

namespace Service.Function
{
    public class StandardService
    {
        public IDictionary searchStandards(string standardStr) {
            Dictionary<string, string> dictionary = new Dictionary<string, string>();
            // The posted field name is stds_str.
            dictionary.Add("stds_str", standardStr);
            return HttpRequest.SendPostRequest("v2/std_match", dictionary);
        }
    }
}
