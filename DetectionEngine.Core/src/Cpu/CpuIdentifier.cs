/*
 * Classifies the processor from two raw sources, the CPU-Z style name in ICpuIdInformation and the
 * WMI manufacturer and description strings, into a manufacturer, an ICpuFamily, an ICpuModel and a
 * mobile flag. Candidate families and models are found by reflection over the assembly that
 * defines ICpuFamily and cached in static fields on first use, so every later call reuses the same
 * instances. Family and model lookups each try the CPU-Z name with one regex first and fall back
 * to the WMI description with a second regex. IdentifyModel filters models by the Brand of the
 * family it is given, so the family has to be resolved first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using DetectionEngine.Core.Cpu.RawInfo;
using Infrastructure.Cpus;
using Infrastructure.Cpus.Signing;
using Infrastructure.Cpus.Stars;
using log4net;

namespace DetectionEngine.Core.Cpu
{   
    /// <summary>
    /// Uses cpu raw x<see cref="ICpuIdInformation"/> information to identify which <see cref="CpuManufacturer"/> it belongs to.
    /// </summary>
    internal class CpuIdentifier
    {
        #region Private Members

        private static readonly ILog Log = LogManager.GetLogger(typeof (CpuIdentifier));

        /// <summary>
        /// Holds every type of the assembly that defines ICpuFamily; filled on the first read of
        /// InfrastructureTypes and scanned by both candidate lists below.
        /// </summary>
        private static Type[] _infrastructureTypes;
        /// <summary>
        /// Built once by AvailableFamilies and never rebuilt, so the same family instances serve
        /// all identification calls.
        /// </summary>
        private static List<ICpuFamily> _availableFamilies;

        /// <summary>
        /// Built once by AvailableModels; every entry shares a single StarRater.
        /// </summary>
        private static List<ICpuModel> _availableModels;
        #endregion
        
        /// <summary>
        /// Parses a CPU-Z name that starts with Intel: an optional Mobile word, a lazily matched
        /// processor text, then an optional model code from the listed prefixes. For "Intel Core 2
        /// Duo T7500" the lazy processor group stops at "Core 2 Duo", the shortest text after which
        /// the space and T7500 complete the match. A name not starting with Intel does not match at
        /// all.
        /// </summary>
        public const string CpuDetailsFromCPUzCpuName = @"^(?<manufacturer>Intel)\s(?<mobile>Mobile)*\s*(?<processor>.+?)\s*(?<model>SL\d{4}\w*|T\d{4}\w*|SP\d{4}\w*|L\d{4}\w*|Q\d{4}\w*|QX\d{4}\w*|X\d{4}\w*|P\d{4}\w*|SU\d{4}\w*|E\d{4}\w*|S\d{4}\w*|U\d{4}\w*|Z\d{3}\w*|N\d{3}\w*|\d{3}\w*|G\d{3}\w*)*$";
        /// <summary>
        /// Parses a WMI description: for "Intel(R) Core(TM) i7-920 CPU @ 2.67GHz" the family group
        /// is " Core(TM) i7", with its leading space, ended by the hyphen, and the model group is
        /// "920", ended by " CPU".
        /// </summary>
        public const string CpuModelFromProcessorIDString = @"^(Genuine\s)*(Intel\(R\)){1}(?<family>.+?)(-|\sCPU)\s*(?<model>.+?)(\s*CPU|\s*@)";

        #region Public Members



        /// <summary>
        /// Returns Intel or AMD when the WMI manufacturer string contains that word, with Intel
        /// tested first, and Other for anything else, including a null string. Contains is an
        /// ordinal, case-sensitive test, so a lower-case "intel" gives Other.
        /// </summary>
        public static CpuManufacturer IdentifyManufacturer(ICpuWmiInformation cpuWmiInfo)
        {
            Log.Info("Identifying CPU manufacturer...");

            string manufacturer = cpuWmiInfo.Manufacturer;

            if (manufacturer == null)
            {
                Log.Error("WMI CPU manufacturer is null. Cannot identify manufacturer.");
            }
            else
            {
                if (manufacturer.Contains("Intel"))
                {
                    Log.DebugFormat("Identified CPU Manufacturer: Intel");
                    return CpuManufacturer.Intel;
                }
                if (manufacturer.Contains("AMD"))
                {
                    Log.DebugFormat("Identified CPU Manufacturer: AMD");
                    return CpuManufacturer.AMD;
                }
            }
            Log.DebugFormat("Identified CPU Manufacturer: Other");
            return CpuManufacturer.Other;
        }

        /// <summary>
        /// Loads the type list on the first read and returns the same array afterwards.
        /// </summary>
        internal static Type[] InfrastructureTypes
        {
            get
            {
                if (_infrastructureTypes == null)
                {
                    Assembly infrastructureAssembly = Assembly.GetAssembly(typeof (Infrastructure.Cpus.ICpuFamily));
                    _infrastructureTypes = infrastructureAssembly.GetTypes();
                }
                return _infrastructureTypes;
            }
        }

        internal static IEnumerable<ICpuFamily> AvailableFamilies
        {
            get
            {
                if (_availableFamilies == null)
                {
                    _availableFamilies = new List<ICpuFamily>();
                    foreach (Type type in InfrastructureTypes)
                    {
                        // GetInterface matches the interface by its simple name, and only public,
                        // concrete types are instantiated.
                        if (type.GetInterface("ICpuFamily") != null && !type.IsAbstract && type.IsPublic)
                        {
                            // Each family is created through a constructor taking one argument,
                            // given null here. List order follows GetTypes and decides which
                            // family wins when several accept the same text.
                            _availableFamilies.Add((ICpuFamily) Activator.CreateInstance(type, new object[]{null}));
                        }
                    }
                }
                return _availableFamilies;
            }
        }

        internal static IEnumerable<ICpuModel> AvailableModels
        {
            get
            {
                if (_availableModels == null)
                {
                    // One reader of the Ratings source and one CSV parser feed a single StarRater
                    // that every model receives.
                    SecureStarRatingFileReader reader = new SecureStarRatingFileReader("Ratings");
                    CsvStarRatingParser parser = new CsvStarRatingParser();
                    StarRater starRater = new StarRater(reader, parser);
                    _availableModels = new List<ICpuModel>();

                    foreach (Type type in InfrastructureTypes)
                    {
                        if (type.GetInterface("ICpuModel") != null && !type.IsAbstract && type.IsPublic)
                        {
                            Object instance = Activator.CreateInstance(type);
                            // Types that implement ICpuModel without deriving from CpuModelBase
                            // are skipped, because StarRater can only be assigned through the base
                            // class.
                            CpuModelBase model = instance as CpuModelBase;
                            if (model != null)
                            {
                                model.StarRater = starRater;
                                _availableModels.Add(model);
                            }
                        }
                    }
                }
                return _availableModels;
            }
        }

        /// <summary>
        /// Returns the first family whose IsFamily accepts the processor text from the CPU-Z name
        /// and, only if none does, the family text from the WMI description; null when both fail.
        /// Each pass may then swap a CoreI7 result for the first CoreI7Extreme family when a
        /// capital X appears: anywhere in the WMI description for the CPU-Z pass, in the parsed
        /// model text for the WMI pass.
        /// </summary>
        public static ICpuFamily IdentifyFamily(ICpuWmiInformation cpuWmiInfo, ICpuIdInformation cpuIdInfo)
        {
            Log.Info("Identifying CPU family...");

            ICpuFamily cpuFamily = null;

            //First try to get the family from CPU-Z. CPU-Z seems to get better family detection then WMI.
            if (cpuIdInfo.Name != null)
            {
                Log.Debug("Using CPU-Z family identification method.");

                Regex regex = new Regex(CpuDetailsFromCPUzCpuName);
                Match match = regex.Match(cpuIdInfo.Name);
                if (match.Success)
                {
                    string familyString = match.Groups["processor"].Value;

                    // A WMI description mentioning Core(TM)2 Extreme replaces the CPU-Z processor
                    // text before any family is tested.
                    if (cpuWmiInfo.Description != null && cpuWmiInfo.Description.Contains("Core(TM)2 Extreme"))
                    {
                        familyString = "Core 2 Extreme";
                        Log.Info("Fixed CPU-Z misidentification of Core 2 Extreme Xnnnn series.");
                    }

                    // The first accepting family wins, in the order AvailableFamilies holds them.
                    foreach (var family in AvailableFamilies)
                    {
                        if (family.IsFamily(familyString))
                        {
                            Log.Debug("CPU successfully identified using CPU-Z identification method.");
                            cpuFamily = family;
                            break;
                        }
                    }

                    // Fix for RPT's incorrect identification of Core i7 Extreme Xnnn family                    
                    if (cpuFamily != null
                        && cpuFamily.Brand == Brand.CoreI7
                        && cpuWmiInfo.Description != null && cpuWmiInfo.Description.Contains("X")) // Case sensitive. Exclude Extreme CPUs with capital X prefix like X3220
                    {
                        // If no family has the CoreI7Extreme brand, the CoreI7 result stays.
                        foreach (var family in AvailableFamilies)
                        {
                            if (family.Brand == Brand.CoreI7Extreme)
                            {
                                cpuFamily = family;
                                break;
                            }
                        }
                        Log.Info("Fixed CPU-Z misidentification of Core i7 Extreme.");
                    }
                }
            }
            else
            {
                Log.Warn("CPU-Z did not provide a CPU name.");
            }
            // If all else fails try to use WMI to detect the CPU family.
            if (cpuFamily == null && cpuWmiInfo.Description != null)
            {
                Log.Debug("CPU-Z identification method failed. Attempting WMI identification method for family detection.");
                Regex regex = new Regex(CpuModelFromProcessorIDString);
                // WMI Description is null-checked on this path, as in IdentifyModel.
                Match match = regex.Match(cpuWmiInfo.Description);
                if (match.Success)
                {
                    // IsFamily receives WMI-style text here, which differs in form from the CPU-Z
                    // processor text tested in the first pass.
                    Group familyMatch = match.Groups["family"];
                    if (familyMatch.Success)
                    {
                        foreach (var family in AvailableFamilies)
                        {
                            if (family.IsFamily(familyMatch.Value))
                            {
                                cpuFamily = family;
                                Log.Debug("CPU successfully identified using WMI identification method.");
                                break;
                            }
                        }
                    }
                }

                // Fix for RPT's incorrect identification of Core i7 Extreme Xnnn family.
                if (cpuFamily != null 
                    && cpuFamily.Brand == Brand.CoreI7
                    && match.Groups["model"].Success
                    && match.Groups["model"].Value.Contains("X")) // Case sensitive. Exclude Extreme CPUs with capital X prefix like X3220
                {
                    // Reached only when the WMI pass ran; if the description did not match, the
                    // model group is unsuccessful and no swap happens.
                    foreach (var family in AvailableFamilies)
                    {
                        if (family.Brand == Brand.CoreI7Extreme)
                        {
                            cpuFamily = family;
                            break;
                        }
                    }
                    Log.Info("Fixed WMI misidentification of Core i7 Extreme.");
                }
            }

            // The success or failure message is built only when debug logging is on.
            if (Log.IsDebugEnabled)
            {
                if (cpuFamily == null)
                {
                    Log.Debug("Failed to identify CPU family.");
                }                
                else
                {
                    Log.DebugFormat("CPU family identified successfully: {0}", cpuFamily.Name);
                }
            }
            return cpuFamily;
        }

        /// <summary>
        /// Looks for the first model whose Brand equals family.Brand and whose IsModel accepts the
        /// model code from the CPU-Z name, then falls back to the model group of the WMI
        /// description; returns null if neither matches. family is dereferenced inside the loop, so
        /// it must be non-null whenever a model code was parsed and models exist.
        /// </summary>
        public static ICpuModel IdentifyModel(ICpuFamily family, ICpuWmiInformation cpuWmiInfo, ICpuIdInformation cpuIdInfo)
        {
            Log.Info("Identifying CPU model...");

            ICpuModel cpuModel = null;

            if (cpuIdInfo.Name != null)
            {
                Log.Debug("Using CPU-Z model identification method.");

                Regex regex = new Regex(CpuDetailsFromCPUzCpuName);
                Match match = regex.Match(cpuIdInfo.Name);
                if (match.Success)
                {
                    Group modelMatch = match.Groups["model"];
                    if (modelMatch.Success)
                    {
                        string modelString = modelMatch.Value;
                        foreach (var model in AvailableModels)
                        {
                            if (model.Brand == family.Brand && model.IsModel(modelString))
                            {
                                cpuModel = model;
                                Log.Debug("Successfully identified CPU model using CPU-Z identification method.");
                                break;
                            }
                        }
                    }
                }
            }

            // Runs only when the CPU-Z pass found nothing, including when the CPU-Z name carried
            // no model code.
            if (cpuModel == null && cpuWmiInfo.Description != null)
            {
                Log.Debug("CPU-Z model identification failed. Attempting WMI identification method.");

                Regex regex = new Regex(CpuModelFromProcessorIDString);
                Match match = regex.Match(cpuWmiInfo.Description);
                if (match.Success)
                {
                    Group modelMatch = match.Groups["model"];
                    if (modelMatch.Success)
                    {
                        string modelString = modelMatch.Value;
                        foreach (var model in AvailableModels)
                        {
                            if (model.Brand == family.Brand && model.IsModel(modelString))
                            {
                                cpuModel = model;
                                Log.Debug("Successfully identified CPU model using WMI identification method.");
                                break;
                            }
                        }
                    }
                }
            }

            if (cpuModel == null)
            {
                Log.ErrorFormat("Failed to identify CPU model.");
            }
            else
            {
                Log.InfoFormat("Cpu model identified successfully. Brand: {0}, Name: {1}, Star Rating: {2}", cpuModel.Brand, cpuModel.DisplayName, cpuModel.StarRating);
            }
            return cpuModel;
        }

        /// <summary>
        /// Reads the optional Mobile word from the CPU-Z name. Returns true when the word is
        /// present; a name without it, a name that does not match, a null name or null CPU-ID
        /// information all return null, not false.
        /// </summary>
        public static bool? IsMobile(ICpuWmiInformation wmiInfo, ICpuIdInformation cpuIdInfo)
        {
            Log.Info("Identifying if CPU is mobile...");

            if (cpuIdInfo == null)
            {
                Log.ErrorFormat("Failed to identify if CPU is mobile. No CPU ID information.");
                return null;
            }
            else if (cpuIdInfo.Name != null)
            {
                Regex regex = new Regex(CpuDetailsFromCPUzCpuName);
                Match match = regex.Match(cpuIdInfo.Name);
                Group mobileGroup = match.Groups["mobile"];
                if (mobileGroup.Success)
                {
                    // The group can only capture the literal Mobile, so this comparison is true
                    // whenever the group succeeded.
                    bool isMobile = "Mobile".Equals(mobileGroup.Value);
                    Log.InfoFormat("Successfully identified CPU mobility. IsMobile: {0}", isMobile);
                    return isMobile;
                }
            }
            return null;
        }

        #endregion
    }
}
