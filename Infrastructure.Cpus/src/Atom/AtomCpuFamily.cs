/*
 * Groups the supplied Atom model instances under Brand.Atom with the family name "Atom", which
 * CpuFamilyBase uses for matching and equality.
 */
using System.Security.Cryptography;
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom
{
    public class AtomCpuFamily: CpuFamilyBase
    {	
    	public AtomCpuFamily(IAtomCpuModel[] models)
    	{
    		this.Models = models;
    	}
    	
    	public override Brand Brand
    	{
    		get {
    			return Brand.Atom;
    		}
    	}
    	
    	public override string Name
    	{
    		get {
    			return "Atom";
    		}
    	}
    }
}
