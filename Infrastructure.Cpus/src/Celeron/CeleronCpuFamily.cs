/*
 * Groups the supplied Celeron models under Brand.Celeron with the name "Celeron", and widens
 * family matching to one extra spelling.
 */
using System;
using System.Security.Cryptography;
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron
{
    public class CeleronCpuFamily: CpuFamilyBase
    {	
    	public CeleronCpuFamily(ICeleronCpuModel[] models)
    	{
    		this.Models = models;
    	}

        public override bool IsFamily(string familyName)
        {
            // When the inherited word match rejects the name, an exact, case-sensitive "Celeron M"
            // still counts as this family.
            bool ret = base.IsFamily(familyName);
            if (!ret)
            {
                ret = "Celeron M".Equals(familyName);
            }
            return ret;
        }

    	public override Brand Brand
    	{
    		get {
    			return Brand.Celeron;
    		}
    	}
    	
    	public override string Name
    	{
    		get {
    			return "Celeron";
    		}
    	}
    }
}
