/*
 * Identifies a controller by system number and sub number, with value equality, ordering by number
 * and then sub number, and implicit conversion to and from the model's CcID so either type can key
 * the same dictionaries. Sub number 0 marks a parent controller.
 */
using CcModel;
using System;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// サーバで割り振られたSCNo,aeSubNoの組み合わせを一意にあらわす
    /// </summary>
    [System.Serializable]
    public class CcID_form : IComparable<CcID_form>
    {

        /// <summary>
        /// サブ機番の未使用値をあらわす(= 0)
        /// </summary>
        public static readonly int AESUBNO_NOUSE = 0;

        /// <summary>
        /// システム機番Noを返す
        /// </summary>
        public int CcNo { get; private set; } 

        /// <summary>
        /// mnet-sc-server側で付けている空調機器サブ機番号を返す
        /// </summary>
        public int CcSubNo { get; private set; }

        /// <summary>
        /// 空調システムNo.のみを指定する場合のIDを作成
        /// </summary>
        /// <param name="ccNo"></param>
        public CcID_form(int ccNo)
        {
            this.CcNo = ccNo;
            this.CcSubNo = AESUBNO_NOUSE;
        }

            /// <summary>
        /// 空調システムNo.とサブ機番を引数でもらい、新しいインスタンスを作成
        /// </summary>
        /// <param name="ccNo"></param>
        /// <param name="ccSubNo"></param>
        public CcID_form(int ccNo,int ccSubNo){
            this.CcNo    = ccNo;
            this.CcSubNo = ccSubNo;
        }

        /// <summary>
        /// objについて値ベースの比較を行う
        /// </summary>
        /// <param name="obj"></param>
        /// <returns></returns>
        public override bool Equals(object obj)
        {
            var target  = obj as CcID_form;
            if(target == null)
                return false;

            return (this.CcNo == target.CcNo && this.CcSubNo == target.CcSubNo);
        }
        /// <summary>
        /// XOR gives equal IDs equal hashes, but distinct IDs may collide: 1-2 and 2-1 both hash to
        /// 3, and Equals then tells them apart.
        /// </summary>
        public override int GetHashCode() {
            return this.CcNo.GetHashCode() ^ this.CcSubNo.GetHashCode() ;
        }
        public override string ToString(){
            // Parent IDs print as the bare number, e.g. 5, and sub controllers add the sub number,
            // e.g. 5-3.
            var result = this.CcNo.ToString();
            if (this.CcSubNo != AESUBNO_NOUSE)
                result += "-" + this.CcSubNo.ToString();

            return result;
        }

        public static implicit operator CcID_form(CcID modelID) {
            // Null maps to null in both directions, so an absent ID converts without dereferencing
            // it.
            if (modelID == null)
                return null;

            return new CcID_form(modelID.CcNo, modelID.CcSubNo);
        }

        public static implicit operator CcID(CcID_form formID) {
            if (formID == null)
                return null;

            return new CcID(formID.CcNo, formID.CcSubNo);
        }
        
        /// <summary>
        /// 部門の親機かどうかをsubNoから判別する。
        /// </summary>
        public static bool IsParentCC( int subno ) {
            if (subno == AESUBNO_NOUSE) return true;
            return false;
        }

        /// <summary>
        /// 比較処理
        /// 他オブジェクトのサブプロパティを見るように処理するとバグが物凄く出るのでここで同一オブジェクト内チェックを行おうと思う。
        /// </summary>
        /// <param name="other"></param>
        /// <returns></returns>
        public int CompareTo(CcID_form other) {
            // Sorting by number first puts 2-5 before 3-0, and within one number the parent (sub
            // 0) comes before its subs; SettingChecker's SortedDictionary results follow this
            // order.
            if (this.CcNo != other.CcNo)
                return this.CcNo - other.CcNo;

            return this.CcSubNo - other.CcSubNo;
        }
    }
}
