/*
 * Maps the InterlockControl XML section to data objects, covering index, input and output lists
 * under an InterlockControl element. The AddData_* methods pass a list data object to the shared
 * addListData helper, and the GetData_* methods rebuild lists through getListData. Both helpers
 * are parameterised by the container, list and record element types plus the matching data types.
 * Index records pair an index with an ENABLE/DISABLE mode, and input lists carry optional settings
 * with Exists_* checks. Input records are keyed by a sub number plus either a group, or an address
 * with points.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace XmlParser.XML_InterlockControl
{
    public class XMLParser_InterlockControl : XmlParser
    {

        /// <summary>
        /// The five type arguments are the container element, list element, record element, list
        /// data and record data, in the same order the matching getter uses.
        /// </summary>
        public void AddData_InterlockIndexList(XmlData_InterlockIndexList data)
            => addListData<XmlElm_InterlockControl, XmlElm_InterlockIndexList, XmlElm_InterlockIndexRecord, XmlData_InterlockIndexList, XmlData_InterlockIndexRecord>(data);


        public IEnumerable<XmlData_InterlockIndexList> GetData_InterlockIndexList()
            => getListData<XmlElm_InterlockControl, XmlElm_InterlockIndexList, XmlElm_InterlockIndexRecord, XmlData_InterlockIndexList, XmlData_InterlockIndexRecord>();


        public void AddData_InterlockInputList(XmlData_InterlockInputList data)
            => addListData<XmlElm_InterlockControl, XmlElm_InterlockInputList, XmlElm_InterlockInputRecord, XmlData_InterlockInputList, XmlData_InterlockInputRecord>(data);

        /// <summary>
        /// Adds each list in sequence order through AddData_InterlockInputList. An empty sequence
        /// adds nothing, and a null sequence throws when foreach starts.
        /// </summary>
        public void AddData_InterlockInputLists(System.Collections.Generic.IEnumerable<XmlData_InterlockInputList> datas)
        {
            foreach (var it in datas)
                AddData_InterlockInputList(it);
        }


        public IEnumerable<XmlData_InterlockInputList> GetData_InterlockInputList()
            => getListData<XmlElm_InterlockControl, XmlElm_InterlockInputList, XmlElm_InterlockInputRecord, XmlData_InterlockInputList, XmlData_InterlockInputRecord>();

        public void AddData_InterlockOutputList(XmlData_InterlockOutputList data)
            => addListData<XmlElm_InterlockControl, XmlElm_InterlockOutputList, XmlElm_InterlockOutputRecord, XmlData_InterlockOutputList, XmlData_InterlockOutputRecord>(data);

        /// <summary>
        /// One AddData_InterlockOutputList call per list, in sequence order.
        /// </summary>
        public void AddData_InterlockOutputLists(IEnumerable<XmlData_InterlockOutputList> datas)
        {
            foreach (var it in datas)
                AddData_InterlockOutputList(it);
        }


        public IEnumerable<XmlData_InterlockOutputList> GetData_InterlockOutputList()
            => getListData<XmlElm_InterlockControl, XmlElm_InterlockOutputList, XmlElm_InterlockOutputRecord, XmlData_InterlockOutputList, XmlData_InterlockOutputRecord>();

        public XMLParser_InterlockControl() : base()
        {
        }

        public XMLParser_InterlockControl(ScModelTypes model, ScVersion ver) : base(model, ver) { }

        protected override void loadXElement(System.Xml.Linq.XElement xElmRoot)
        {
            base.ClearData();
            loadSubXElements<XmlElm_InterlockControl>(xElmRoot);
        }

        public void SetData_InterlockControl(XmlData_InterlockControl data)
            => elements.Add(data.createXmlElm<XmlElm_InterlockControl>());
        /// <summary>
        /// Every loaded element becomes its own data object, in element order, and with no elements
        /// the result is an empty list.
        /// </summary>
        public IEnumerable<XmlData_InterlockControl> GetData_InterlockControl()
        {
            var ret = new List<XmlData_InterlockControl>();
            foreach (var it in this.elements)
            {
                var v = new XmlData_InterlockControl();
                v.load(it.Attributes.Values);
                ret.Add(v);
            }

            return ret;
        }

    }

    public class XmlData_InterlockIndexList : ListDataIfBase<XmlData_InterlockIndexRecord>
    {
    }


    /// <summary>
    /// Index and Mode have private setters, so outside this class only the two-argument constructor
    /// assigns them.
    /// </summary>
    public class XmlData_InterlockIndexRecord : DataIfBase
    {
	public int Index
        {
            get => @get<XmlElm_InterlockIndexRecord.XmlAttr_Index>().Value;
            private set => @set(new XmlElm_InterlockIndexRecord.XmlAttr_Index() { Value = value });
        }
        public ModeValues Mode
        {
            get => @get<XmlElm_InterlockIndexRecord.XmlAttr_Mode>().Value;
            private set => @set(new XmlElm_InterlockIndexRecord.XmlAttr_Mode() { Value = value });
        }

        public XmlData_InterlockIndexRecord(int index, ModeValues mode) : this() { Index = index; Mode = mode; }
        public XmlData_InterlockIndexRecord()
        {
        }
    }

    public class XmlElm_InterlockIndexList : XmlElmBase
    {
        public override string ElemName => Name;

        /// <summary>
        /// A list element has no attributes of its own. Both collections are cleared, then the
        /// InterlockIndexRecord children are loaded.
        /// </summary>
        internal override void LoadXElement(System.Xml.Linq.XElement xElm)
        {
            attributes.Clear();
            elements.Clear();
            loadSubElementFromXElement<XmlElm_InterlockIndexRecord>(xElm);
        }

        public static string Name = "InterlockIndexList";
    }

    public class XmlElm_InterlockIndexRecord : XmlElmBase
    {
        public override string ElemName => Name;

        /// <summary>
        /// Records are leaves: after Index and Mode are read, the child collection is emptied.
        /// </summary>
        internal override void LoadXElement(System.Xml.Linq.XElement xElm)
        {
            attributes.Clear();
            loadAttributeFromXElement<XmlAttr_Index>(xElm);
            loadAttributeFromXElement<XmlAttr_Mode>(xElm);
            elements.Clear();
        }

        public static string Name = "InterlockIndexRecord";

        /// <summary>
        /// Valid indexes run from MIN 1 to MAX 200.
        /// </summary>
        public class XmlAttr_Index : XmlIntAttrBase
        {
            public override string AttrName { get => Name; }
            public override int MIN { get => 1; }
            public override int MAX { get => 200; }
            public static string Name = "Index";
        }

        public class XmlAttr_Mode : XmlValueAttrBase<ModeValues>
        {
            public override string AttrName { get => Name; }
            /// <summary>
            /// Maps the exact XML strings ENABLE and DISABLE to ModeValues. The table is an
            /// instance field, so each attribute object builds its own copy.
            /// </summary>
            protected override System.Collections.Generic.Dictionary<string, ModeValues> Tbl => tbl;
            System.Collections.Generic.Dictionary<string, ModeValues> tbl =
                 new System.Collections.Generic.Dictionary<string, ModeValues>()
                 {
                     {"ENABLE", ModeValues.ENABLE},
                     {"DISABLE", ModeValues.DISABLE}
                 };
            public static string Name = "Mode";
        }
    }

    public class XmlData_InterlockInputList : ListDataIfBase<XmlData_InterlockInputRecord>
    {
        /// <summary>
        /// Yields every index from MIN to MAX inclusive, because the count is MAX − MIN + 1. For
        /// example, MIN 1 and MAX 4 give 1, 2, 3, 4. Three attribute instances are created only to
        /// read the bounds.
        /// </summary>
        public static IEnumerable<int> IndexRange()
                => Enumerable.Range(
                    new XmlElm_InterlockInputList.XmlAttr_Index().MIN,
                    new XmlElm_InterlockInputList.XmlAttr_Index().MAX - new XmlElm_InterlockInputList.XmlAttr_Index().MIN + 1);


        /// <summary>
        /// The setter is private, so only the int constructor assigns Index.
        /// </summary>
        public int Index
        {
            get => @get<XmlElm_InterlockInputList.XmlAttr_Index>().Value;
            private set => @set(new XmlElm_InterlockInputList.XmlAttr_Index() { Value = value });
        }
        public InputDriveValues Drive
        {
            get => @get<XmlElm_InterlockInputList.XmlAttr_Drive>().Value;
            set => @set(new XmlElm_InterlockInputList.XmlAttr_Drive() { Value = value });
        }
        /// <summary>
        /// The Exists_* checks let callers test whether an optional attribute is present before
        /// reading it. Logic is the only setting here without one.
        /// </summary>
        public bool Exists_Drive => exists<XmlElm_InterlockInputList.XmlAttr_Drive>();
        public InputModeValues Mode
        {
            get => @get<XmlElm_InterlockInputList.XmlAttr_Mode>().Value;
            set => @set(new XmlElm_InterlockInputList.XmlAttr_Mode() { Value = value });
        }
        public bool Exists_Mode => exists<XmlElm_InterlockInputList.XmlAttr_Mode>();
        public ErrorSignValues ErrorSign
        {
            get => @get<XmlElm_InterlockInputList.XmlAttr_ErrorSign>().Value;
            set => @set(new XmlElm_InterlockInputList.XmlAttr_ErrorSign() { Value = value });
        }
        public bool Exists_ErrorSign => exists<XmlElm_InterlockInputList.XmlAttr_ErrorSign>();
        public FreeInValues FreeIn
        {
            get => @get<XmlElm_InterlockInputList.XmlAttr_FreeIn>().Value;
            set => @set(new XmlElm_InterlockInputList.XmlAttr_FreeIn() { Value = value });
        }
        public bool Exists_FreeIn => exists<XmlElm_InterlockInputList.XmlAttr_FreeIn>();
        public DefrostStatusValues DefrostStatus
        {
            get => @get<XmlElm_InterlockInputList.XmlAttr_DefrostStatus>().Value;
            set => @set(new XmlElm_InterlockInputList.XmlAttr_DefrostStatus() { Value = value });
        }
        public bool Exists_DefrostStatus => exists<XmlElm_InterlockInputList.XmlAttr_DefrostStatus>();
        public LogicValues Logic
        {
            get => @get<XmlElm_InterlockInputList.XmlAttr_Logic>().Value;
            set => @set(new XmlElm_InterlockInputList.XmlAttr_Logic() { Value = value });
        }
        public ModeChangeValues ModeChange
        {
            get => @get<XmlElm_InterlockInputList.XmlAttr_ModeChange>().Value;
            set => @set(new XmlElm_InterlockInputList.XmlAttr_ModeChange() { Value = value });
        }
        public bool Exists_ModeChange => exists<XmlElm_InterlockInputList.XmlAttr_ModeChange>();

        public XmlData_InterlockInputList(int index) : this() { Index = index; }
        public XmlData_InterlockInputList()
        {
        }
    }

    public class XmlData_InterlockInputRecord : DataIfBase
    {
	/// <summary>
	/// A missing AeSubNo reads as 0, and the setter skips 0, so 0 means "absent" both ways.
	/// Constructing with subNo 0 writes no attribute and still reads back 0.
	/// </summary>
	public int AeSubNo
        {
            get => this.exists<XmlElm_InterlockInputRecord.XmlAttr_AeSubNo>() ? @get<XmlElm_InterlockInputRecord.XmlAttr_AeSubNo>().Value : default;
            private set
            {
                if (value == default)
                    return;
                @set(new XmlElm_InterlockInputRecord.XmlAttr_AeSubNo() { Value = value });
            }
        }
        public int Group
        {
            get => @get<XmlElm_InterlockInputRecord.XmlAttr_Group>().Value;
            private set => @set(new XmlElm_InterlockInputRecord.XmlAttr_Group() { Value = value });
        }

        public int Address
        {
            get => @get<XmlElm_InterlockInputRecord.XmlAttr_Address>().Value;
            private set => @set(new XmlElm_InterlockInputRecord.XmlAttr_Address() { Value = value });
        }
        public IEnumerable<int> Point
        {
            get => @get<XmlElm_InterlockInputRecord.XmlAttr_Point>().Value;
            private set => @set(new XmlElm_InterlockInputRecord.XmlAttr_Point() { Value = value });
        }
        /// <summary>
        /// Group-based record: sets AeSubNo (skipped when 0) and Group, and leaves Address and
        /// Point unset.
        /// </summary>
        public XmlData_InterlockInputRecord(int subNo, int groupNo) : this() { AeSubNo = subNo; Group = groupNo; }
        /// <summary>
        /// Address-based record. ToList copies the points into a new list at construction, so later
        /// changes to the caller's sequence are not seen, and a null pointList throws.
        /// </summary>
        public XmlData_InterlockInputRecord(int subNo, int address, IEnumerable<int> pointList) : this() { AeSubNo = subNo; Address = address; Point = pointList.ToList(); }

        /// <summary>
        /// Sets AeSubNo and Address on a record built with the parameterless constructor, without a
        /// point list. It exists because those setters are private.
        /// </summary>
        public void Initialize_XmlData_InterlockInputRecord_forOutdoor(int subNo, int address) { AeSubNo = subNo; Address = address; }

        public XmlData_InterlockInputRecord()
        {
        }
    }
}
