namespace Ralrevio.Payrolls.Properties {
    /// <summary>
    ///   Trieda prostriedkov viazaných na reťazce a podobne pre lokalizáciu atď.
    /// </summary>
    // Táto trieda bola vygenerovaná triedou StronglyTypedResourceBuilder,
    // triedou generátora, ktorá ju vytvorila pomocou nástroja ako verzia ResGen alebo Visual Studio.
    // Ak chcete pridať alebo odstrániť člena, upravte svoj súbor .ResX a potom spustite ResGen
    // opätovne alebo zostavte svoj projekt VS, aby ste toto znovu vygenerovali.
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources() {
        }
        
        /// <summary>
        ///   Vracia trieda ukladacej súpravy reťazcov v medzipamäti.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Ralrevio.Payrolls.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   Predajte bežiacemu podkladu aktuálnu triedu Culture platnú pre toto vyhľadávanie v ukladacej súprave prostriedkov.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// Dohoda o brigádnickej práci.
        /// </summary>
        internal static string Employment_DbpsName {
            get {
                return ResourceManager.GetString("Employment_DbpsName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// Dohoda o pracovnej činnosti.
        /// </summary>
        internal static string Employment_DpcName {
            get {
                return ResourceManager.GetString("Employment_DpcName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// Dohoda o pracovnej činnosti pre seniora.
        /// </summary>
        internal static string Employment_DpcsName {
            get {
                return ResourceManager.GetString("Employment_DpcsName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// Dohoda o vykonaní práce.
        /// </summary>
        internal static string Employment_DvpName {
            get {
                return ResourceManager.GetString("Employment_DvpName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// Hlavný pracovný pomer.
        /// </summary>
        internal static string Employment_HppName {
            get {
                return ResourceManager.GetString("Employment_HppName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// Celý úväzok.
        /// </summary>
        internal static string EmploymentRate_Full {
            get {
                return ResourceManager.GetString("EmploymentRate_Full", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// 1/2 úväzok.
        /// </summary>
        internal static string EmploymentRate_Half {
            get {
                return ResourceManager.GetString("EmploymentRate_Half", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// 1/4 úväzok.
        /// </summary>
        internal static string EmploymentRate_OneQuarter {
            get {
                return ResourceManager.GetString("EmploymentRate_OneQuarter", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// 1/3 úväzok.
        /// </summary>
        internal static string EmploymentRate_OneThird {
            get {
                return ResourceManager.GetString("EmploymentRate_OneThird", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// 3/4 úväzok.
        /// </summary>
        internal static string EmploymentRate_ThreeQuarters {
            get {
                return ResourceManager.GetString("EmploymentRate_ThreeQuarters", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vyhľadá preložený reťazec podobný:
        /// 2/3 úväzok.
        /// </summary>
        internal static string EmploymentRate_TwoThirds {
            get {
                return ResourceManager.GetString("EmploymentRate_TwoThirds", resourceCulture);
            }
        }
    }
}
