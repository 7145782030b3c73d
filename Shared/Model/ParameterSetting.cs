/*
 * ParameterSet keeps an ordered list of ParameterItem entries, each made of four strings and an
 * integer wait time. The constructor starts the list empty, but its public setter can replace it.
 */
using System.Collections.Generic;

namespace Shared.Model
{
    public class ParameterItem
    {
        public string Index { get; set; }
        public string Separator { get; set; }
        public string Value { get; set; }
        public string EndChar { get; set; }
        public int WaitTime { get; set; }
    }

    public class ParameterSet
    {
        public List<ParameterItem> ParameterList { get; set; }

        public ParameterSet()
        {
            ParameterList = new List<ParameterItem>();
        }
    }


}
