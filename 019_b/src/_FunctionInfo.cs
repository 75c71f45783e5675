     /// <summary>
     /// Holds a parsed signature; GetConstructorInfo compares its parameter type and name arrays by
     /// position.
     /// </summary>
     class _FunctionInfo
     {
     	public bool bStatic;
     	public bool bField;
        public string ReturnTypeName;
        public string ClassName;
        public string FunctionName;
        public string[] szParameterTypeNames;
        public string[] szParameterNames;
     }
