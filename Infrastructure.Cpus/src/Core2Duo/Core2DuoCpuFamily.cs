/*
 * Groups the supplied Core 2 Duo models under Brand.Core2Duo; the three-word name "Core 2 Duo"
 * drives the word-by-word IsFamily match in CpuFamilyBase.
 */
using System.Security.Cryptography;
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Core2Duo
{
    public class Core2DuoCpuFamily: CpuFamilyBase
    {	
    	public Core2DuoCpuFamily(ICore2DuoCpuModel[] models)
    	{
    		this.Models = models;
    	}
    	
    	public override Brand Brand
    	{
    		get {
    			return Brand.Core2Duo;
    		}
    	}
    	
    	public override string Name
    	{
    		get {
    			return "Core 2 Duo";
    		}
    	}
    }
}
