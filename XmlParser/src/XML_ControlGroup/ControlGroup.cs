using System.Xml.Linq;
using System.Collections.Generic;

namespace XmlParser.XML_ControlGroup
{
    public class XMLParser_ControlGroup : XmlParser
    {
        public void AddData_OcNameList(XmlData_OcNameList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_OcNameList, XmlElm_OcNameRecord, XmlData_OcNameList, XmlData_OcNameRecord>(data);
        }
        public IEnumerable<XmlData_OcNameList> GetData_OcNameList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_OcNameList, XmlElm_OcNameRecord, XmlData_OcNameList, XmlData_OcNameRecord>();
        }

        public XMLParser_ControlGroup() : base()
        {
        }
        
        public XMLParser_ControlGroup(ScModelTypes model, ScVersion ver) : base(model, ver)
        {
        }

        protected override void loadXElement(XElement xElmRoot)
        {
            // XMLTAG_CONTROLGROUPを取得する
            ClearData();
            this.loadSubXElements<XmlElm_ControlGroup>(xElmRoot);
        }
        public void AddData_MnetGroupList(XmlData_MnetGroupList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_MnetGroupList, XmlElm_MnetGroupRecord, XmlData_MnetGroupList, XmlData_MnetGroupRecord>(data);
        }
        public IEnumerable<XmlData_MnetGroupList> GetData_MnetGroupList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_MnetGroupList, XmlElm_MnetGroupRecord, XmlData_MnetGroupList, XmlData_MnetGroupRecord>();
        }
        public void AddData_AreaGroupList(XmlData_AreaGroupList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_AreaGroupList, XmlElm_AreaGroupRecord, XmlData_AreaGroupList, XmlData_AreaGroupRecord>(data);
        }
        public IEnumerable<XmlData_AreaGroupList> GetData_AreaGroupList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_AreaGroupList, XmlElm_AreaGroupRecord, XmlData_AreaGroupList, XmlData_AreaGroupRecord>();
        }
        public void AddData_DdcInfoList(XmlData_DdcInfoList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_DdcInfoList, XmlElm_DdcInfoRecord, XmlData_DdcInfoList, XmlData_DdcInfoRecord>(data);
        }
        public IEnumerable<XmlData_DdcInfoList> GetData_DdcInfoList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_DdcInfoList, XmlElm_DdcInfoRecord, XmlData_DdcInfoList, XmlData_DdcInfoRecord>();
        }
        public void AddData_ViewInfoList(XmlData_ViewInfoList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_ViewInfoList, XmlElm_ViewInfoRecord, XmlData_ViewInfoList, XmlData_ViewInfoRecord>(data);
        }
        public IEnumerable<XmlData_ViewInfoList> GetData_ViewInfoList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_ViewInfoList, XmlElm_ViewInfoRecord, XmlData_ViewInfoList, XmlData_ViewInfoRecord>();
        }
        public void AddData_MnetList(XmlData_MnetList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_MnetList, XmlElm_MnetRecord, XmlData_MnetList, XmlData_MnetRecord>(data);
        }
        public IEnumerable<XmlData_MnetList> GetData_MnetList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_MnetList, XmlElm_MnetRecord, XmlData_MnetList, XmlData_MnetRecord>();
        }
        public void AddData_InterlockList(XmlData_InterlockList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_InterlockList, XmlElm_InterlockRecord, XmlData_InterlockList, XmlData_InterlockRecord>(data);
        }
        public IEnumerable<XmlData_InterlockList> GetData_InterlockList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_InterlockList, XmlElm_InterlockRecord, XmlData_InterlockList, XmlData_InterlockRecord>();
        }
        public void AddData_AreaList(XmlData_AreaList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_AreaList, XmlElm_AreaRecord, XmlData_AreaList, XmlData_AreaRecord>(data);
        }
        public IEnumerable<XmlData_AreaList> GetData_AreaList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_AreaList, XmlElm_AreaRecord, XmlData_AreaList, XmlData_AreaRecord>();
        }
        public void AddData_McNameList(XmlData_McNameList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_McNameList, XmlElm_McNameRecord, XmlData_McNameList, XmlData_McNameRecord>(data);
        }
        public IEnumerable<XmlData_McNameList> GetData_McNameList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_McNameList, XmlElm_McNameRecord, XmlData_McNameList, XmlData_McNameRecord>();
        }
        public void AddData_FloorGroupList(XmlData_FloorGroupList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_FloorGroupList, XmlElm_FloorGroupRecord, XmlData_FloorGroupList, XmlData_FloorGroupRecord>(data);
        }
        public IEnumerable<XmlData_FloorGroupList> GetData_FloorGroupList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_FloorGroupList, XmlElm_FloorGroupRecord, XmlData_FloorGroupList, XmlData_FloorGroupRecord>();
        }
        public void AddData_FloorList(XmlData_FloorList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_FloorList, XmlElm_FloorRecord, XmlData_FloorList, XmlData_FloorRecord>(data);
        }
        public IEnumerable<XmlData_FloorList> GetData_FloorList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_FloorList, XmlElm_FloorRecord, XmlData_FloorList, XmlData_FloorRecord>();
        }
        public void AddData_McList(XmlData_McList data)
        {
            this.addListData<XmlElm_ControlGroup, XmlElm_McList, XmlElm_McRecord, XmlData_McList, XmlData_McRecord>(data);
        }
        public IEnumerable<XmlData_McList> GetData_McList()
        {
            return this.getListData<XmlElm_ControlGroup, XmlElm_McList, XmlElm_McRecord, XmlData_McList, XmlData_McRecord>();
        }
    }

    #region OcNameList   
    public class XmlData_OcNameList : ListDataIfBase<XmlData_OcNameRecord>
    {
        private void AddMonitorValue(System.Enum e)
        {
        }
    }
    public class XmlData_OcNameRecord : DataIfBase
    {
        public int Address { get { return this.get<XmlElm_OcNameRecord.XmlAttr_Address>().Value; } private set { this.set(new XmlElm_OcNameRecord.XmlAttr_Address() { Value = value }); } }
        public string Name { get { return this.get<XmlElm_OcNameRecord.XmlAttr_Name>().Value; } private set { this.set(new XmlElm_OcNameRecord.XmlAttr_Name() { Value = value }); } }

        private void AddMonitorValue(System.Enum e)
        {
        }
        public XmlData_OcNameRecord(int ocAdr, string ocName)
        {
            Address = ocAdr;
            Name = ocName;
        }
        public XmlData_OcNameRecord()
        {
        }
    }
    public class XmlElm_OcNameList : XmlElmBase
    {
        public static string Name = "OcNameList";
        public override string ElemName => XmlElm_OcNameList.Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            elements.Clear();
            this.loadSubElementFromXElement<XmlElm_OcNameRecord>(xElm);
        }
        public XmlElm_OcNameList() : base () { }
    }
    public class XmlElm_OcNameRecord : XmlElmBase
    {
        public static string Name = "OcNameRecord";
        public override string ElemName => XmlElm_OcNameRecord.Name;
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            this.loadAttributeFromXElement<XmlAttr_Address>(xElm);
            this.loadAttributeFromXElement<XmlAttr_Name>(xElm);
            elements.Clear();
        }
        public XmlElm_OcNameRecord() : base () { }
        public class XmlAttr_Address : XmlIntAttrBase
        {
            public static string Name = "Address";
            public override string AttrName => XmlAttr_Address.Name;
            public override int MIN => 51;
            public override int MAX => 100;
            public XmlAttr_Address() : base() { }
        }
        public class XmlAttr_Name : XmlStringAttrBase
        {
            public static string Name = "Name";
            public override string AttrName => XmlAttr_Name.Name;
            public override int MAX_LENGTH => 20;
            public XmlAttr_Name() : base() { }
        }
    }
    #endregion
    public class XmlElm_ControlGroup : XmlElmBase
    {
        public static string Name = "ControlGroup";
        public override string ElemName => XmlElm_ControlGroup.Name;
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            elements.Clear();
            this.loadSubElementFromXElement<XmlElm_AreaGroupList>(xElm);
            this.loadSubElementFromXElement<XmlElm_AreaList>(xElm);
            this.loadSubElementFromXElement<XmlElm_DdcInfoList>(xElm);
            this.loadSubElementFromXElement<XmlElm_FloorGroupList>(xElm);
            this.loadSubElementFromXElement<XmlElm_FloorList>(xElm);
            this.loadSubElementFromXElement<XmlElm_InterlockList>(xElm);
            this.loadSubElementFromXElement<XmlElm_McList>(xElm);
            this.loadSubElementFromXElement<XmlElm_McNameList>(xElm);
            this.loadSubElementFromXElement<XmlElm_MnetGroupList>(xElm);
            this.loadSubElementFromXElement<XmlElm_MnetList>(xElm);
            this.loadSubElementFromXElement<XmlElm_ViewInfoList>(xElm);
            this.loadSubElementFromXElement<XmlElm_OcNameList>(xElm);
        }
        public XmlElm_ControlGroup() : base () { }
    }
    #region MnetGroupList   
    public class XmlData_MnetGroupList : ListDataIfBase<XmlData_MnetGroupRecord>
    {
        private void AddMonitorValue(System.Enum e)
        {
        }
    }
    public class XmlData_MnetGroupRecord : DataIfBase
    {
        public int Group { get { return this.get<XmlElm_MnetGroupRecord.XmlAttr_Group>().Value; } private set { this.set(new XmlElm_MnetGroupRecord.XmlAttr_Group() { Value = value }); } }
        public GroupModelValues Model { get { return this.get<XmlElm_MnetGroupRecord.XmlAttr_Model>().Value; } private set { this.set(new XmlElm_MnetGroupRecord.XmlAttr_Model() { Value = value }); } }
        public GroupSubModelValues SubModel { get { return this.exists<XmlElm_MnetGroupRecord.XmlAttr_SubModel>() ? this.get<XmlElm_MnetGroupRecord.XmlAttr_SubModel>().Value : GroupSubModelValues.None; } private set { this.set(new XmlElm_MnetGroupRecord.XmlAttr_SubModel() { Value = value }); } }
        public int Address { get { return this.get<XmlElm_MnetGroupRecord.XmlAttr_Address>().Value; } private set { this.set(new XmlElm_MnetGroupRecord.XmlAttr_Address() { Value = value }); } }
        public int Contact { get { return this.get<XmlElm_MnetGroupRecord.XmlAttr_Contact>().Value; } private set { this.set(new XmlElm_MnetGroupRecord.XmlAttr_Contact() { Value = value }); } }

        private void AddMonitorValue(System.Enum e)
        {
        }
        public XmlData_MnetGroupRecord(int groupNo, int address, GroupModelValues model)
        {
            Group = groupNo;
            Address = address;
            Model = model;
        }
        public XmlData_MnetGroupRecord(int groupNo, int address, int contactNo, GroupModelValues model)
        {
            Group = groupNo;
            Address = address;
            Contact = contactNo;
            Model = model;
        }
        public XmlData_MnetGroupRecord(int groupNo, int address, GroupModelValues model, GroupSubModelValues submodel)
        {
            Group = groupNo;
            Address = address;
            Model = model;
            SubModel = submodel;
        }
        public XmlData_MnetGroupRecord(int groupNo, int address, int contactNo, GroupModelValues model, GroupSubModelValues submodel)
        {
            Group = groupNo;
            Address = address;
            Contact = contactNo;
            Model = model;
            SubModel = submodel;
        }
        public XmlData_MnetGroupRecord()
        {
        }
    }
    public class XmlElm_MnetGroupList : XmlElmBase
    {
        public static string Name = "MnetGroupList";
        public override string ElemName => XmlElm_MnetGroupList.Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            this.loadAttributeFromXElement<XmlAttr_Group>(xElm);
            elements.Clear();
            this.loadSubElementFromXElement<XmlElm_MnetGroupRecord>(xElm);
        }
        public XmlElm_MnetGroupList() : base () { }
        public class XmlAttr_Group : XmlIntAttrBase
        {
            public static string Name = "Group";
            public override string AttrName => XmlAttr_Group.Name;
            public override int MIN => 1;
            public override int MAX => 50;
            public XmlAttr_Group() : base() { }
        }
    }
    public class XmlElm_MnetGroupRecord : XmlElmBase
    {
        public static string Name = "MnetGroupRecord";
        public override string ElemName => XmlElm_MnetGroupRecord.Name;
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            this.loadAttributeFromXElement<XmlAttr_Group>(xElm);
            this.loadAttributeFromXElement<XmlAttr_Model>(xElm);
            this.loadAttributeFromXElement<XmlAttr_SubModel>(xElm);
            this.loadAttributeFromXElement<XmlAttr_Address>(xElm);
            this.loadAttributeFromXElement<XmlAttr_Contact>(xElm);
            elements.Clear();
        }
        public XmlElm_MnetGroupRecord() : base () { }
        public class XmlAttr_Group : XmlIntAttrBase
        {
            public static string Name = "Group";
            public override string AttrName => XmlAttr_Group.Name;
            public override int MIN => 1;
            public override int MAX => 50;
            public XmlAttr_Group() : base() { }
        }
        public class XmlAttr_Model : XmlValueAttrBase<GroupModelValues>
        {
            private Dictionary<string, GroupModelValues> tbl = new Dictionary<string, GroupModelValues>{
                { "UC",         GroupModelValues.UC },
                { "IC",         GroupModelValues.IC },
                { "KIC",        GroupModelValues.KIC },
                { "AIC",        GroupModelValues.AIC },
                { "LC",         GroupModelValues.LC },
                { "DC",         GroupModelValues.DC },
                { "BU",         GroupModelValues.BU },
                { "WH",         GroupModelValues.WH },
                { "CEh",        GroupModelValues.CEh },
                { "CH",         GroupModelValues.CH },
                { "CHE",        GroupModelValues.CHE },
                { "CHM",        GroupModelValues.CHM },
                { "AHC",        GroupModelValues.AHC },
                { "RC",         GroupModelValues.RC },
                { "ME",         GroupModelValues.ME },
                { "CR",         GroupModelValues.CR },
                { "URC",        GroupModelValues.URC },
                { "GW",         GroupModelValues.GW },
                { "TR",         GroupModelValues.TR },
                { "AN",         GroupModelValues.AN },
                { "GR",         GroupModelValues.GR },
                { "SR",         GroupModelValues.SR },
                { "ST",         GroupModelValues.ST },
                { "SC",         GroupModelValues.SC },
                { "??",         GroupModelValues.Unknown },
                { "NONE",       GroupModelValues.None },
                { "NOUSE",      GroupModelValues.NoUse },
            };
            public static string Name = "Model";
            public override string AttrName => XmlAttr_Model.Name;
            protected override Dictionary<string, GroupModelValues> Tbl => this.tbl;
            public XmlAttr_Model() : base() { }
        }
        public class XmlAttr_SubModel : XmlValueAttrBase<GroupSubModelValues>
        {
            private Dictionary<string, GroupSubModelValues> tbl = new Dictionary<string, GroupSubModelValues>{
                { "HH",         GroupSubModelValues.HH },
                { "EOA",        GroupSubModelValues.EOA },
                { "",           GroupSubModelValues.None }
            };
            public static string Name = "SubModel";
            public override string AttrName => XmlAttr_SubModel.Name;
            protected override Dictionary<string, GroupSubModelValues> Tbl => this.tbl;
            public XmlAttr_SubModel() : base() { }
        }
        public class XmlAttr_Address : XmlIntAttrBase
        {
            public static string Name = "Address";
            public override string AttrName => XmlAttr_Address.Name;
            public override int MIN => 0;
            public override int MAX => 250;
            public XmlAttr_Address() : base() { }
        }
        public class XmlAttr_Contact : XmlIntAttrBase
        {
            public static string Name = "Contact";
            public override string AttrName => XmlAttr_Contact.Name;
            public override int MIN => 1;
            public override int MAX => 6;
            public XmlAttr_Contact() : base() { }
        }
    }
    #endregion
    #region AreaGroupList   
    public class XmlData_AreaGroupList : ListDataIfBase<XmlData_AreaGroupRecord>
    {
        private void AddMonitorValue(System.Enum e)
        {
        }
    }
    public class XmlData_AreaGroupRecord : DataIfBase
    {
        public int Area { get { return this.get<XmlElm_AreaGroupRecord.XmlAttr_Area>().Value; } private set { this.set(new XmlElm_AreaGroupRecord.XmlAttr_Area() { Value = value }); } }
        public int Group { get { return this.get<XmlElm_AreaGroupRecord.XmlAttr_Group>().Value; } private set { this.set(new XmlElm_AreaGroupRecord.XmlAttr_Group() { Value = value }); } }
        public ModelIDValues ModelID { get { return this.get<XmlElm_AreaGroupRecord.XmlAttr_ModelID>().Value; } private set { this.set(new XmlElm_AreaGroupRecord.XmlAttr_ModelID() { Value = value }); } }

        private void AddMonitorValue(System.Enum e)
        {
        }
        public XmlData_AreaGroupRecord(int areaNo, int groupNo, ModelIDValues modelId)
        {
            Area = areaNo;
            Group = groupNo;
            ModelID = modelId;
        }
        public XmlData_AreaGroupRecord()
        {
        }
    }
    public class XmlElm_AreaGroupList : XmlElmBase
    {
        public static string Name = "AreaGroupList";
        public override string ElemName => XmlElm_AreaGroupList.Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            elements.Clear();
            this.loadSubElementFromXElement<XmlElm_AreaGroupRecord>(xElm);
        }
        public XmlElm_AreaGroupList() : base () { }
    }
    public class XmlElm_AreaGroupRecord : XmlElmBase
    {
        public static string Name = "AreaGroupRecord";
        public override string ElemName => XmlElm_AreaGroupRecord.Name;
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            this.loadAttributeFromXElement<XmlAttr_Area>(xElm);
            this.loadAttributeFromXElement<XmlAttr_Group>(xElm);
            this.loadAttributeFromXElement<XmlAttr_ModelID>(xElm);
            elements.Clear();
        }
        public XmlElm_AreaGroupRecord() : base () { }
        public class XmlAttr_Area : XmlIntAttrBase
        {
            public static string Name = "Area";
            public override string AttrName => XmlAttr_Area.Name;
            public override int MIN => 1;
            public override int MAX => 50;
            public XmlAttr_Area() : base() { }
        }
        public class XmlAttr_Group : XmlIntAttrBase
        {
            public static string Name = "Group";
            public override string AttrName => XmlAttr_Group.Name;
            public override int MIN => 1;
            public override int MAX => 50;
            public XmlAttr_Group() : base() { }
        }
        public class XmlAttr_ModelID : XmlValueAttrBase<ModelIDValues>
        {
            private Dictionary<string, ModelIDValues> tbl = new Dictionary<string, ModelIDValues>{
                { "MNET",       ModelIDValues.MNET },
            };
            public static string Name = "ModelID";
            public override string AttrName => XmlAttr_ModelID.Name;
            protected override Dictionary<string, ModelIDValues> Tbl => this.tbl;
            public XmlAttr_ModelID() : base() { }
        }
    }
    #endregion
    #region DdcInfoList   
    public class XmlData_DdcInfoList : ListDataIfBase<XmlData_DdcInfoRecord>
    {
        private void AddMonitorValue(System.Enum e)
        {
        }
    }
    public class XmlData_DdcInfoRecord : DataIfBase
    {
        public int Group { get { return this.get<XmlElm_DdcInfoRecord.XmlAttr_Group>().Value; } private set { this.set(new XmlElm_DdcInfoRecord.XmlAttr_Group() { Value = value }); } }
        public OperationSWValues OperationSW { get { return this.get<XmlElm_DdcInfoRecord.XmlAttr_OperationSW>().Value; } private set { this.set(new XmlElm_DdcInfoRecord.XmlAttr_OperationSW() { Value = value }); } }
        public ViewSWValues ViewSW { get { return this.get<XmlElm_DdcInfoRecord.XmlAttr_ViewSW>().Value; } private set { this.set(new XmlElm_DdcInfoRecord.XmlAttr_ViewSW() { Value = value }); } }

        private void AddMonitorValue(System.Enum e)
        {
        }
        public XmlData_DdcInfoRecord(int groupNo, OperationSWValues operationSw, ViewSWValues viewSw)
        {
            Group = groupNo;
            OperationSW = operationSw;
            ViewSW = viewSw;
        }
        public XmlData_DdcInfoRecord()
        {
        }
    }
    public class XmlElm_DdcInfoList : XmlElmBase
    {
        public static string Name = "DdcInfoList";
        public override string ElemName => XmlElm_DdcInfoList.Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            elements.Clear();
            this.loadSubElementFromXElement<XmlElm_DdcInfoRecord>(xElm);
        }
        public XmlElm_DdcInfoList() : base () { }
    }
    public class XmlElm_DdcInfoRecord : XmlElmBase
    {
        public static string Name = "DdcInfoRecord";
        public override string ElemName => XmlElm_DdcInfoRecord.Name;
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            this.loadAttributeFromXElement<XmlAttr_Group>(xElm);
            this.loadAttributeFromXElement<XmlAttr_OperationSW>(xElm);
            this.loadAttributeFromXElement<XmlAttr_ViewSW>(xElm);
            elements.Clear();
        }
        public XmlElm_DdcInfoRecord() : base () { }
        public class XmlAttr_Group : XmlIntAttrBase
        {
            public static string Name = "Group";
            public override string AttrName => XmlAttr_Group.Name;
            public override int MIN => 1;
            public override int MAX => 50;
            public XmlAttr_Group() : base() { }
        }
        public class XmlAttr_OperationSW : XmlValueAttrBase<OperationSWValues>
        {
            private Dictionary<string, OperationSWValues> tbl = new Dictionary<string, OperationSWValues>{
                { "BATCH",      OperationSWValues.BATCH },
                { "GROUP",      OperationSWValues.GROUP },
                { "PROHIBIT",   OperationSWValues.PROHIBIT },
            };
            public static string Name = "OperationSW";
            public override string AttrName => XmlAttr_OperationSW.Name;
            protected override Dictionary<string, OperationSWValues> Tbl => this.tbl;
            public XmlAttr_OperationSW() : base() { }
        }
        public class XmlAttr_ViewSW : XmlValueAttrBase<ViewSWValues>
        {
            private Dictionary<string, ViewSWValues> tbl = new Dictionary<string, ViewSWValues>{
                { "OUTPUT",     ViewSWValues.OUTPUT },
                { "INPUT",      ViewSWValues.INPUT },
            };
            public static string Name = "ViewSW";
            public override string AttrName => XmlAttr_ViewSW.Name;
            protected override Dictionary<string, ViewSWValues> Tbl => this.tbl;
            public XmlAttr_ViewSW() : base() { }
        }
    }
    #endregion
    #region ViewInfoList   
    public class XmlData_ViewInfoList : ListDataIfBase<XmlData_ViewInfoRecord>
    {
        private void AddMonitorValue(System.Enum e)
        {
        }
    }
    public class XmlData_ViewInfoRecord : DataIfBase
    {
        public int Group { get { return this.get<XmlElm_ViewInfoRecord.XmlAttr_Group>().Value; } private set { this.set(new XmlElm_ViewInfoRecord.XmlAttr_Group() { Value = value }); } }
        public int Icon { get { return this.get<XmlElm_ViewInfoRecord.XmlAttr_Icon>().Value; } private set { this.set(new XmlElm_ViewInfoRecord.XmlAttr_Icon() { Value = value }); } }

        private void AddMonitorValue(System.Enum e)
        {
        }
        public XmlData_ViewInfoRecord(int groupNo, int iconNo)
        {
            Group = groupNo;
            Icon = iconNo;
        }
        public XmlData_ViewInfoRecord()
        {
        }
    }
    public class XmlElm_ViewInfoList : XmlElmBase
    {
        public static string Name = "ViewInfoList";
        public override string ElemName => XmlElm_ViewInfoList.Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            elements.Clear();
            this.loadSubElementFromXElement<XmlElm_ViewInfoRecord>(xElm);
        }
        public XmlElm_ViewInfoList() : base () { }
    }
    public class XmlElm_ViewInfoRecord : XmlElmBase
    {
        public static string Name = "ViewInfoRecord";
        public override string ElemName => XmlElm_ViewInfoRecord.Name;
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            this.loadAttributeFromXElement<XmlAttr_Group>(xElm);
            this.loadAttributeFromXElement<XmlAttr_Icon>(xElm);
            elements.Clear();
        }
        public XmlElm_ViewInfoRecord() : base () { }
        public class XmlAttr_Group : XmlIntAttrBase
        {
            public static string Name = "Group";
            public override string AttrName => XmlAttr_Group.Name;
            public override int MIN => 1;
            public override int MAX => 50;
            public XmlAttr_Group() : base() { }
        }
        public class XmlAttr_Icon : XmlIntAttrBase
        {
            public static string Name = "Icon";
            public override string AttrName => XmlAttr_Icon.Name;
            public override int MIN => 0;
            public override int MAX => 254;
            public XmlAttr_Icon() : base() { }
        }
    }
    #endregion
    #region MnetList   
    public class XmlData_MnetList : ListDataIfBase<XmlData_MnetRecord>
    {
        private void AddMonitorValue(System.Enum e)
        {
        }
    }
    public class XmlData_MnetRecord : DataIfBase
    {
        public int Group { get { return this.get<XmlElm_MnetRecord.XmlAttr_Group>().Value; } private set { this.set(new XmlElm_MnetRecord.XmlAttr_Group() { Value = value }); } }
        public string GroupNameWeb { get { return this.get<XmlElm_MnetRecord.XmlAttr_GroupNameWeb>().Value; } private set { this.set(new XmlElm_MnetRecord.XmlAttr_GroupNameWeb() { Value = value }); } }

        private void AddMonitorValue(System.Enum e)
        {
        }
        public XmlData_MnetRecord(int groupNo, string groupName)
        {
            Group = groupNo;
            GroupNameWeb = groupName;
        }
        public XmlData_MnetRecord()
        {
        }
    }
    public class XmlElm_MnetList : XmlElmBase
    {
        public static string Name = "MnetList";
        public override string ElemName => XmlElm_MnetList.Name;

        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            elements.Clear();
            this.loadSubElementFromXElement<XmlElm_MnetRecord>(xElm);
        }
        public XmlElm_MnetList() : base () { }
    }
    public class XmlElm_MnetRecord : XmlElmBase
    {
        public static string Name = "MnetRecord";
        public override string ElemName => XmlElm_MnetRecord.Name;
        internal override void LoadXElement(XElement xElm)
        {
            attributes.Clear();
            this.loadAttributeFromXElement<XmlAttr_Group>(xElm);
            this.loadAttributeFromXElement<XmlAttr_GroupNameWeb>(xElm);
            elements.Clear();
        }
        public XmlElm_MnetRecord() : base () { }
        public class XmlAttr_Group : XmlIntAttrBase
        {
            public static string Name = "Group";
            public override string AttrName => XmlAttr_Group.Name;
            public override int MIN => 1;
            public override int MAX => 50;
            public XmlAttr_Group() : base() { }
        }
        public class XmlAttr_GroupNameWeb : XmlStringAttrBase
        {
            public static string Name = "GroupNameWeb";
            public override string AttrName => XmlAttr_GroupNameWeb.Name;
            public override int MAX_LENGTH => 20;
            public XmlAttr_GroupNameWeb() : base() { }
        }
    }
    #endregion
}
