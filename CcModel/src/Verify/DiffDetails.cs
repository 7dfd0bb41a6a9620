/*
 * Defines value wrappers that make up the detail payload for a difference. DiffDetails keeps
 * whatever objects its constructor is given. The nested absNumber subclasses give each nullable
 * decimal its own runtime type, so values that share the decimal? type can still be told apart.
 * Every subclass converts back to decimal? through the base operator, and all but the two
 * sensor-valued ones also convert implicitly from decimal?. Date, Time and SeasonSpan are small
 * records that compare field by field through IEquatable.
 */
using System;

namespace CcModel.Verify
{
    public class DiffDetails
    {
        /// <summary>
        /// Holds the array the constructor received. When a caller passes an object[] directly, it
        /// is not copied, and passing a lone null literal leaves Datas null.
        /// </summary>
        public Object[] Datas { get; private set; }

        public DiffDetails(params Object[] args)
        {
            Datas = args;
        }

        ///基本数値.
        public class absNumber
        {
            /// <summary>
            /// Null is a valid payload meaning no value, while the wrapper itself is still a
            /// non-null object.
            /// </summary>
            protected Nullable<decimal> m_value;

            public absNumber(Nullable<decimal> n)
            {
                m_value = n;
            }

            /// <summary>
            /// Unwraps the stored value, and through inheritance it works for every subclass.
            /// Converting a null absNumber reference throws NullReferenceException instead of
            /// yielding null.
            /// </summary>
            public static implicit operator Nullable<decimal>(absNumber n)
            {
                return n.m_value;
            }
        }

        /// GNO.
        public class Gno : absNumber
        {
            public Gno(Nullable<decimal> n) : base(n) { }

            /// <summary>
            /// Assigning a decimal? to a Gno variable builds a new wrapper, even for null. For
            /// example, Gno g = (decimal?)12m; followed by decimal? v = g; gives v equal to 12.
            /// </summary>
            public static implicit operator Gno(Nullable<decimal> n)
            {
                return new Gno(n);
            }
        }

        /// 記録時間[再配置].
        public class Adr : absNumber
        {
            public Adr(decimal ? n) : base(n) { }

            public static implicit operator Adr(decimal? n)
            {
                return new Adr(n);
            }
        }

        /// 記録時間[相対記録日時].
        public class MCpAdr : absNumber
        {
            public MCpAdr(decimal? n) : base(n) { }

            public static implicit operator MCpAdr(decimal? n)
            {
                return new MCpAdr(n);
            }
        }

        /// div1-3.
        public class Cno : absNumber
        {
            public Cno(Nullable<decimal> n) : base(n) { }

            public static implicit operator Cno(Nullable<decimal> n)
            {
                return new Cno(n);
            }
        }

        /// 計測データ[チャネル].
        public class Ch : absNumber
        {
            public Ch(decimal? n) : base(n) { }

            public static implicit operator Ch(decimal? n)
            {
                return new Ch(n);
            }
        }

        /// メーカ固有の項[基幹備考].
        public class Bno : absNumber
        {
            public Bno(decimal? n) : base(n) { }

            public static implicit operator Bno(decimal? n)
            {
                return new Bno(n);
            }
        }

        /// 基幹備考.
        public class CcSubNo : absNumber
        {
            public CcSubNo(decimal? n) : base(n) { }

            public static implicit operator CcSubNo(decimal? n)
            {
                return new CcSubNo(n);
            }
        }

        /// 値[アナログch].
        public class ValMCt : absNumber
        {
            /// <summary>
            /// There is no implicit conversion from decimal?, because a sensor type must be
            /// supplied together with the value. The protected setter limits changes to this class
            /// and its subclasses.
            /// </summary>
            public MCtCh.SensorType Type { get; protected set; }

            public ValMCt(Nullable<decimal> n, MCtCh.SensorType t) : base(n)
            {
                Type = t;
            }
        }

        /// 値[アナログch].
        public class ValMCtOffset : absNumber
        {
            public MCtCh.SensorType Type { get; protected set; }

            /// <summary>
            /// It has the same shape as ValMCt but is a separate class, so the two kinds of value
            /// are distinguished only by their runtime type.
            /// </summary>
            public ValMCtOffset(Nullable<decimal> n, MCtCh.SensorType t) : base(n)
            {
                Type = t;
            }
        }

        /// 値[pulse1-4].
        public class PulseMCp : absNumber
        {
            public PulseMCp(decimal? n) : base(n) { }

            public static implicit operator PulseMCp(decimal? n)
            {
                return new PulseMCp(n);
            }
        }
        /// 1日タイプ回数[基幹2].
        public enum CoreWeekSeason { Normal, Seasonal}

        /// 電力量[除算].
        public class ElecEnergy : absNumber
        {
            public ElecEnergy(Nullable<decimal> n) : base(n) { }

            public static implicit operator ElecEnergy(Nullable<decimal> n)
            {
                return new ElecEnergy(n);
            }
        }

        /// 締日[基幹2].
        public class AccountDay : absNumber
        {
            public AccountDay(decimal? n) : base(n) { }

            public static implicit operator AccountDay(decimal? n)
            {
                return new AccountDay(n);
            }
        }

        /// 季節別自動判定指定 
        public class SeasonSpan : IEquatable<SeasonSpan>
        {
            
            public int? StartMonth { get; set; }
            public int? StartDay { get; set; }
            public int? EndMonth { get; set; }
            public int? EndDay { get; set; }
            
            /// <summary>
            /// The parameterless constructor leaves all four parts null.
            /// </summary>
            public SeasonSpan() : this(null, null, null, null)
            {
            }
            public SeasonSpan(int? sm, int? sd, int? em, int? ed)
            {
                StartMonth = sm;
                StartDay = sd;
                EndMonth = em;
                EndDay = ed;
            }

            public bool Equals(SeasonSpan other)
            {
                // Compares all four parts with lifted ==, so two nulls match but a null and a
                // value do not. The other != null test is a reference check, since the class
                // defines no == operator.
                return other != null
                    && this.StartMonth == other.StartMonth && this.StartDay == other.StartDay && this.EndMonth == other.EndMonth && this.EndDay == other.EndDay;
            }
        }

        /// 日付型
        public class Date : IEquatable<Date>
        {
            public int? Year  { get; set; }
            public int? Month { get; set; }  // [1-12]
            public int? Day   { get; set; }  // [1-31]
            /// <summary>
            /// The constructor does not check the ranges noted on Month and Day, so out-of-range or
            /// null parts are stored as given.
            /// </summary>
            public Date(int? y, int? m, int? d)
            {
                Year = y;
                Month = m;
                Day = d;
            }

            public bool Equals(Date other)
            {
                return other != null
                   && this.Year == other.Year && this.Month == other.Month && this.Day == other.Day;
            }
        }
        /// 時刻型
        public class Time : IEquatable<Time>
        {
            public int? Hour   { get; set; }
            public int? Minute { get; set; }
            public Time(int? h, int? m)
            {
                Hour = h;
                Minute = m;
            }
            /// <summary>
            /// For example, new Time(9, null) equals new Time(9, null) but not new Time(9, 0),
            /// because a null minute only matches another null.
            /// </summary>
            public bool Equals(Time other)
            {
                return other != null
                   && this.Hour == other.Hour && this.Minute == other.Minute;
            }
        }
    }
}
